' Maps one database table of 22 columns onto the row set held by the SqlClientEntity base class,
' with typed, string and COM views of each column. Loads, inserts, updates and deletes build SQL
' text from QuerySource and from Parameter objects that the Parameters class creates fresh on
' every read. The insert depends on CreateParameters appending the identity key last. The Where,
' Aggregate and Joins properties each create one helper per entity on first read, and those
' helpers register conditions with the entity's Query. Info-based AddNew, Insert and Alter run
' ValidaDados first, and GetInfoData copies the current row back into an info object.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Data-access entity over the table named in QuerySource. The typed, string and COM accessors
''' cover the same 22 columns. Parameters, ColumnNames and
''' CapRhAcordoContratoTrabalhoColumnNames must list those columns with identical names, because
''' SQL text, parameter names and field lookups are all built from these strings.
''' </summary>
Public MustInherit Class _CapRhAcordoContratoTrabalho
    Inherits SqlClientEntity

    ''' <summary>
    ''' The class is MustInherit, so this runs while a derived entity is being constructed. That is
    ''' before any caller can reach LoadAll, LoadByPrimaryKey, the commands or the where tear-offs,
    ''' and each of those reads QuerySource when it builds its text or registers a condition.
    ''' </summary>
    Public Sub New()
        ' Every statement and every where condition in this class uses this name as the table.
        Me.QuerySource = "CapRhAcordoContratoTrabalho"
    End Sub

    ''' <summary>
    ''' Adds a row without filling it; AddNew(info) below adds and fills from an info object.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' Only the base call runs here. There is no ValidaDados, no key search and no copying of
        ' columns. A caller that adds a row this way fills it afterwards through the typed or
        ' string setters, and nothing on this path checks the required columns that AddNew(info)
        ' validates.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns the Boolean from the base loader unchanged. QuerySource is concatenated here without
    ''' brackets, while LoadByPrimaryKey and the insert and delete commands wrap it in brackets; for
    ''' the plain name set in the constructor, both forms name the same table.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        ' Loads every row with no filter. parameters is Nothing because this text has no
        ' markers to bind.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row whose identity equals Num_CapRhACT and returns the Boolean from the base
    ''' loader.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_CapRhACT As Integer) As Boolean
        ' Holds the one key parameter and its value. The dictionary is used twice:
        ' CriaDeclaracaoParametros turns it into the declaration text at the head of the SQL, and
        ' LoadFromSql receives it together with the finished text.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

        ' The dictionary key is a fresh Parameter from the factory, named @Num_CapRhACT with type
        ' Int, and the value is the argument. Loading key 42, for example, leaves one entry that
        ' pairs that parameter with 42. No range or sign check is made here, so zero and negative
        ' keys are passed on as given.
        parameters.Add(_CapRhAcordoContratoTrabalho.Parameters.Num_CapRhACT, Num_CapRhACT)

        ' The declaration text for the key parameter goes in front of the SELECT, the same
        ' layout the delete command uses.
        Dim param As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' wherePrimaryKey is still empty at this point, so this text ends at "WHERE ". The key
        ' condition is fetched on the next line and appended in the call below. If that
        ' assignment moved above this line, the condition would be written into the text
        ' twice.
        param = param & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' The text sent is the declaration, then "SELECT * FROM [CapRhAcordoContratoTrabalho]
        ' WHERE ", then the condition text from GetWherePrimaryKey. The only key column this class
        ' reports to the base through GetPrimaryKeyFields is Num_CapRhACT.
        Return MyBase.LoadFromSql(param & wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Per-instance cache behind ColumnNamesCOM. It is Nothing until that method first runs, and
    ''' because it is not Shared, each entity builds its own copy.
    ''' </summary>
    Dim ft As CapRhAcordoContratoTrabalhoColumnNames

    ''' <summary>
    ''' Created on the first call and reused afterwards. COM clients read column names through
    ''' this instance, because ColumnNames holds constants and is hidden from COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As CapRhAcordoContratoTrabalhoColumnNames

        ' The object is created on the first call, and every later call on this entity returns
        ' that same object instead of a new one.
        If ft Is Nothing Then ft = New CapRhAcordoContratoTrabalhoColumnNames()
        Return ft

    End Function

    ''' <summary>
    ''' The typed accessors read and write the current row through GetField, passing the Field
    ''' slot from MyFields and the column name. Anexo and Status are Byte values, matching their
    ''' TinyInt parameters.
    ''' </summary>
    Public Overridable Property Anexo_CapRhACT() As Byte
        Get
            ' The getter and the setter pass the same pair to GetField: the MyFields slot and the
            ' ColumnNames constant. Renaming a column means changing both arguments in both
            ' halves, and in the IsColumnNull test of the string accessor, so that all of them
            ' keep naming one column.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexo_CapRhACT, ColumnNames.Anexo_CapRhACT))
        End Get
        Set(ByVal Value As Byte)
            ' Because the setter takes a Byte, a caller holding a wider number must convert it to
            ' Byte before this setter is reached. AddNew(info) calls this setter only when the
            ' info's column is not null, and sets the column null otherwise.
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexo_CapRhACT, ColumnNames.Anexo_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Num_CapRhACT is the identity and the only key column, as GetIdentityField and
    ''' GetPrimaryKeyFields report.
    ''' </summary>
    Public Overridable Property Num_CapRhACT() As Integer
        Get
            ' GetInfoData copies this value without an IsColumnNull test, unlike the optional
            ' columns. The delete overloads use the info's copy of this key to find the loaded row
            ' they remove.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_CapRhACT, ColumnNames.Num_CapRhACT))
        End Get
        Set(ByVal Value As Integer)
            ' AddNew(info) never calls this setter; the string accessor s_Num_CapRhACT does. The
            ' insert leaves this column out of its column list, so a value set here is not written
            ' by the INSERT, whose last marker receives the identity instead.
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_CapRhACT, ColumnNames.Num_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte over a TinyInt parameter. AddNew(info) writes it and GetInfoData copies it with no null
    ''' test. ValidaDadosNotNull does not look at it, since a Byte can never be Nothing, so zero is
    ''' accepted.
    ''' </summary>
    Public Overridable Property Status_CapRhACT() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_CapRhACT, ColumnNames.Status_CapRhACT))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Status_CapRhACT, ColumnNames.Status_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short over a SmallInt parameter, so values run from -32768 to 32767. Both copy paths treat
    ''' it as a column that always carries a value, yet ValidaDadosNotNull does not test it, so zero
    ''' passes.
    ''' </summary>
    Public Overridable Property Empresa_CapRhACT() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_CapRhACT, ColumnNames.Empresa_CapRhACT))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_CapRhACT, ColumnNames.Empresa_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' String over a VarChar parameter of size 5. ValidaDadosNotNull rejects only Nothing, so an
    ''' empty string, or text longer than five characters, reaches this setter with no length check
    ''' anywhere in this class.
    ''' </summary>
    Public Overridable Property Obra_CapRhACT() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_CapRhACT, ColumnNames.Obra_CapRhACT))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_CapRhACT, ColumnNames.Obra_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer over an Int parameter. AddNew(info) writes it and GetInfoData copies it with no null
    ''' test, and no validation in this class looks at its value.
    ''' </summary>
    Public Overridable Property NumCapRh_CapRhACT() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRh_CapRhACT, ColumnNames.NumCapRh_CapRhACT))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRh_CapRhACT, ColumnNames.NumCapRh_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean over a Bit parameter. Like Modalidade_CapRhACT and AjudaCompensatoria_CapRhACT, it
    ''' is copied in both directions without a null test, so GetInfoData reads it through GetBoolean
    ''' whatever the column holds.
    ''' </summary>
    Public Overridable Property TipoAdesao_CapRhACT() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.TipoAdesao_CapRhACT, ColumnNames.TipoAdesao_CapRhACT))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.TipoAdesao_CapRhACT, ColumnNames.TipoAdesao_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean over a Bit parameter, handled the same way as TipoAdesao_CapRhACT. False passes
    ''' ValidaDadosNotNull, which tests only strings for Nothing and dates for the bare midnight
    ''' value.
    ''' </summary>
    Public Overridable Property Modalidade_CapRhACT() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Modalidade_CapRhACT, ColumnNames.Modalidade_CapRhACT))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.Modalidade_CapRhACT, ColumnNames.Modalidade_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime over a DateTime parameter. ValidaDadosNotNull rejects an info that holds the bare
    ''' 12:00:00 AM value here, so every info that passes validation writes some other value through
    ''' this setter in AddNew(info).
    ''' </summary>
    Public Overridable Property DataComunicado_CapRhACT() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataComunicado_CapRhACT, ColumnNames.DataComunicado_CapRhACT))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataComunicado_CapRhACT, ColumnNames.DataComunicado_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required in the same way as DataComunicado_CapRhACT. No code here compares it with
    ''' DataFinalAcordo_CapRhACT, so an info whose start date is after its end date passes
    ''' validation.
    ''' </summary>
    Public Overridable Property DataInicioAcordo_CapRhACT() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataInicioAcordo_CapRhACT, ColumnNames.DataInicioAcordo_CapRhACT))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataInicioAcordo_CapRhACT, ColumnNames.DataInicioAcordo_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required date, validated on its own against the bare midnight value. AddNew(info) writes it
    ''' and GetInfoData copies it without null tests.
    ''' </summary>
    Public Overridable Property DataFinalAcordo_CapRhACT() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFinalAcordo_CapRhACT, ColumnNames.DataFinalAcordo_CapRhACT))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFinalAcordo_CapRhACT, ColumnNames.DataFinalAcordo_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Held as a Double, matching the adDouble parameter built with the extra arguments 5 and
    ''' 2.
    ''' </summary>
    Public Overridable Property PorcAjudaCompensatoria_CapRhACT() As Double
        Get
            ' Optional column. AddNew(info) sets it null when the info's column is null, and
            ' GetInfoData skips it when the row's column is null, which leaves the info member at
            ' the default of a new info.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcAjudaCompensatoria_CapRhACT, ColumnNames.PorcAjudaCompensatoria_CapRhACT))
        End Get
        Set(ByVal Value As Double)
            ' Any Double is stored as given. The 5 and 2 on its parameter are only passed to the
            ' factory, and no rounding or range check happens in this class, so 12.345 is handed
            ' to SetDouble unchanged.
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcAjudaCompensatoria_CapRhACT, ColumnNames.PorcAjudaCompensatoria_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional Double, handled like PorcAjudaCompensatoria_CapRhACT: same adDouble parameter, same
    ''' extra arguments 5 and 2, and same null tests in AddNew(info) and GetInfoData.
    ''' </summary>
    Public Overridable Property PorcReducaoCargaHoraria_CapRhACT() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcReducaoCargaHoraria_CapRhACT, ColumnNames.PorcReducaoCargaHoraria_CapRhACT))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcReducaoCargaHoraria_CapRhACT, ColumnNames.PorcReducaoCargaHoraria_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional DateTime. Unlike the four required dates, it is never compared with the bare
    ''' midnight value; instead, AddNew(info) and GetInfoData both guard it with a null test.
    ''' </summary>
    Public Overridable Property DataInterrupcao_CapRhACT() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataInterrupcao_CapRhACT, ColumnNames.DataInterrupcao_CapRhACT))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataInterrupcao_CapRhACT, ColumnNames.DataInterrupcao_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional DateTime with the same null handling as DataInterrupcao_CapRhACT; a null in the
    ''' info clears the column in AddNew(info).
    ''' </summary>
    Public Overridable Property DataCancelamento_CapRhACT() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCancelamento_CapRhACT, ColumnNames.DataCancelamento_CapRhACT))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCancelamento_CapRhACT, ColumnNames.DataCancelamento_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional DateTime. Like the other optional dates, it is guarded by null tests on both copy
    ''' paths and is not validated.
    ''' </summary>
    Public Overridable Property DataGeracaoBEM_CapRhACT() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataGeracaoBEM_CapRhACT, ColumnNames.DataGeracaoBEM_CapRhACT))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataGeracaoBEM_CapRhACT, ColumnNames.DataGeracaoBEM_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional String over a VarChar parameter of size 60. A null in the info makes the column
    ''' null, and no length check is made in this class.
    ''' </summary>
    Public Overridable Property NomeArquivo_CapRhACT() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NomeArquivo_CapRhACT, ColumnNames.NomeArquivo_CapRhACT))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NomeArquivo_CapRhACT, ColumnNames.NomeArquivo_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean over a Bit parameter, written and copied without null tests. No code here ties it to
    ''' PorcAjudaCompensatoria_CapRhACT, so a False flag next to a non-null percentage is accepted.
    ''' </summary>
    Public Overridable Property AjudaCompensatoria_CapRhACT() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AjudaCompensatoria_CapRhACT, ColumnNames.AjudaCompensatoria_CapRhACT))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.AjudaCompensatoria_CapRhACT, ColumnNames.AjudaCompensatoria_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required DateTime, the fourth date that ValidaDadosNotNull tests against the bare midnight
    ''' value. AddNew(info) writes it whether the row was found by key or newly added.
    ''' </summary>
    Public Overridable Property DataCad_CapRhACT() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_CapRhACT, ColumnNames.DataCad_CapRhACT))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_CapRhACT, ColumnNames.DataCad_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' String over a VarChar parameter of size 8. It is the second text column that must not be
    ''' Nothing, and it allows an empty string just as Obra_CapRhACT does.
    ''' </summary>
    Public Overridable Property UsrCad_CapRhACT() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_CapRhACT, ColumnNames.UsrCad_CapRhACT))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_CapRhACT, ColumnNames.UsrCad_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional Integer over an Int parameter. A null in the info becomes null in the row, and
    ''' GetInfoData leaves the info member alone when the row's column is null.
    ''' </summary>
    Public Overridable Property NumMotLF_CapRhACT() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMotLF_CapRhACT, ColumnNames.NumMotLF_CapRhACT))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumMotLF_CapRhACT, ColumnNames.NumMotLF_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional Short over a SmallInt parameter, with range -32768 to 32767 and the same null
    ''' handling as NumMotLF_CapRhACT.
    ''' </summary>
    Public Overridable Property NumLF_CapRhACT() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumLF_CapRhACT, ColumnNames.NumLF_CapRhACT))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumLF_CapRhACT, ColumnNames.NumLF_CapRhACT), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text view over the same column as Anexo_CapRhACT. Only the exact empty string counts as
    ''' null: a single space is not equal to String.Empty, so it goes to SetByteAsString like any
    ''' other text.
    ''' </summary>
    Public Overridable Property s_Anexo_CapRhACT() As String
        Get
            ' Empty string stands for null in both directions: the getter returns "" for a
            ' null column, and the setter below stores null for "".
            If MyBase.IsColumnNull(ColumnNames.Anexo_CapRhACT) Then
                ' Returning here keeps a null column away from GetField and GetByteAsString, so
                ' those helpers only see columns that hold a value.
                Return String.Empty
            End If

            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexo_CapRhACT, ColumnNames.Anexo_CapRhACT))
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, Nothing compares equal to String.Empty with =, so assigning
            ' Nothing also stores null.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexo_CapRhACT)
            Else
                ' Any other text is converted by SetByteAsString and stored through the typed
                ' property. A Byte only holds 0 to 255, matching the TinyInt parameter.
                Me.Anexo_CapRhACT = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of the identity key. Assigning "" sets the key column itself to null. A number
    ''' assigned here reaches the row through the typed setter, even though the insert leaves this
    ''' column out.
    ''' </summary>
    Public Overridable Property s_Num_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_CapRhACT) Then
                Return String.Empty
            End If

            ' For a non-null key the text comes from GetIntegerAsString, so its formatting is
            ' decided by that helper.
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_CapRhACT, ColumnNames.Num_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_CapRhACT)
            Else
                ' For example, "42" stores 42 and "" stores null.
                Me.Num_CapRhACT = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte text view. For example, "7" is converted by SetByteAsString and then stored through
    ''' Status_CapRhACT, whose Byte type holds 0 to 255.
    ''' </summary>
    Public Overridable Property s_Status_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Status_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Status_CapRhACT, ColumnNames.Status_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Status_CapRhACT)
            Else
                Me.Status_CapRhACT = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short text view. "" and null correspond in both directions, and any other text goes through
    ''' SetShortAsString before the Short setter stores it.
    ''' </summary>
    Public Overridable Property s_Empresa_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_CapRhACT, ColumnNames.Empresa_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_CapRhACT)
            Else
                ' A Short holds -32768 to 32767, matching the SmallInt parameter.
                Me.Empresa_CapRhACT = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text over text. GetStringAsString and SetStringAsString still sit between the caller and the
    ''' column, which keeps this accessor in the same shape as the numeric ones, but "" stores null
    ''' rather than an empty string.
    ''' </summary>
    Public Overridable Property s_Obra_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_CapRhACT, ColumnNames.Obra_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_CapRhACT)
            Else
                ' The text is stored as given; the matching parameter is declared VarChar with
                ' size 5.
                Me.Obra_CapRhACT = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer text view. "" clears the column, and any other string is converted by
    ''' SetIntegerAsString before the Integer setter stores it.
    ''' </summary>
    Public Overridable Property s_NumCapRh_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCapRh_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRh_CapRhACT, ColumnNames.NumCapRh_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCapRh_CapRhACT)
            Else
                Me.NumCapRh_CapRhACT = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean text view. How inputs such as "True" or "1" become a Boolean is decided by
    ''' SetBooleanAsString, not by this property.
    ''' </summary>
    Public Overridable Property s_TipoAdesao_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoAdesao_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.TipoAdesao_CapRhACT, ColumnNames.TipoAdesao_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoAdesao_CapRhACT)
            Else
                Me.TipoAdesao_CapRhACT = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean text view with the same rule that "" means null. A null column reads back as "",
    ''' never as "False".
    ''' </summary>
    Public Overridable Property s_Modalidade_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Modalidade_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Modalidade_CapRhACT, ColumnNames.Modalidade_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Modalidade_CapRhACT)
            Else
                Me.Modalidade_CapRhACT = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text view. "" stores null here even though ValidaDadosNotNull treats this date as
    ''' required, because that check runs only on info objects in AddNew, Insert and Alter and never
    ''' on these setters.
    ''' </summary>
    Public Overridable Property s_DataComunicado_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataComunicado_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataComunicado_CapRhACT, ColumnNames.DataComunicado_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataComunicado_CapRhACT)
            Else
                ' The text is turned into a date by SetDateTimeAsString, which decides how
                ' day, month and year are read.
                Me.DataComunicado_CapRhACT = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text view over a required column, with the same rule that "" means null; no validation
    ''' is applied on this path.
    ''' </summary>
    Public Overridable Property s_DataInicioAcordo_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataInicioAcordo_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataInicioAcordo_CapRhACT, ColumnNames.DataInicioAcordo_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataInicioAcordo_CapRhACT)
            Else
                Me.DataInicioAcordo_CapRhACT = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text view. For a non-null date, the text returned comes from GetDateTimeAsString, so
    ''' the order of day, month and year on reading is decided there.
    ''' </summary>
    Public Overridable Property s_DataFinalAcordo_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataFinalAcordo_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataFinalAcordo_CapRhACT, ColumnNames.DataFinalAcordo_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataFinalAcordo_CapRhACT)
            Else
                Me.DataFinalAcordo_CapRhACT = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double text view. On reading, the text comes from GetDoubleAsString; on writing, the text is
    ''' parsed by SetDoubleAsString. The decimal separator in both directions is therefore decided
    ''' by those helpers.
    ''' </summary>
    Public Overridable Property s_PorcAjudaCompensatoria_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcAjudaCompensatoria_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcAjudaCompensatoria_CapRhACT, ColumnNames.PorcAjudaCompensatoria_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PorcAjudaCompensatoria_CapRhACT)
            Else
                ' The text is turned into a Double by SetDoubleAsString before it is stored.
                Me.PorcAjudaCompensatoria_CapRhACT = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double text view, handled like s_PorcAjudaCompensatoria_CapRhACT, with "" and null
    ''' corresponding in both directions.
    ''' </summary>
    Public Overridable Property s_PorcReducaoCargaHoraria_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcReducaoCargaHoraria_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcReducaoCargaHoraria_CapRhACT, ColumnNames.PorcReducaoCargaHoraria_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PorcReducaoCargaHoraria_CapRhACT)
            Else
                Me.PorcReducaoCargaHoraria_CapRhACT = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional date as text. "" and null correspond, which matches the null test AddNew(info)
    ''' applies to this column.
    ''' </summary>
    Public Overridable Property s_DataInterrupcao_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataInterrupcao_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataInterrupcao_CapRhACT, ColumnNames.DataInterrupcao_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataInterrupcao_CapRhACT)
            Else
                Me.DataInterrupcao_CapRhACT = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional date as text, with the same rules as s_DataInterrupcao_CapRhACT.
    ''' </summary>
    Public Overridable Property s_DataCancelamento_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCancelamento_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCancelamento_CapRhACT, ColumnNames.DataCancelamento_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCancelamento_CapRhACT)
            Else
                Me.DataCancelamento_CapRhACT = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional date as text. Any string other than "" goes through SetDateTimeAsString before the
    ''' DateTime setter stores it.
    ''' </summary>
    Public Overridable Property s_DataGeracaoBEM_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataGeracaoBEM_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataGeracaoBEM_CapRhACT, ColumnNames.DataGeracaoBEM_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataGeracaoBEM_CapRhACT)
            Else
                Me.DataGeracaoBEM_CapRhACT = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of an optional String column. "" stores null, so an empty string value cannot be
    ''' stored through this property.
    ''' </summary>
    Public Overridable Property s_NomeArquivo_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NomeArquivo_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NomeArquivo_CapRhACT, ColumnNames.NomeArquivo_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NomeArquivo_CapRhACT)
            Else
                Me.NomeArquivo_CapRhACT = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean text view. A null column reads back as "" here, while the typed property and
    ''' GetInfoData read it through GetBoolean without a null test.
    ''' </summary>
    Public Overridable Property s_AjudaCompensatoria_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AjudaCompensatoria_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.AjudaCompensatoria_CapRhACT, ColumnNames.AjudaCompensatoria_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AjudaCompensatoria_CapRhACT)
            Else
                Me.AjudaCompensatoria_CapRhACT = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required date as text. "" stores null here with no validation, unlike an info passed to
    ''' AddNew(info), where the same date must not be the bare midnight value.
    ''' </summary>
    Public Overridable Property s_DataCad_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_CapRhACT, ColumnNames.DataCad_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_CapRhACT)
            Else
                Me.DataCad_CapRhACT = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of a String column whose parameter is VarChar of size 8. "" stores null, and
    ''' longer text is neither cut nor rejected here.
    ''' </summary>
    Public Overridable Property s_UsrCad_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_CapRhACT, ColumnNames.UsrCad_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_CapRhACT)
            Else
                Me.UsrCad_CapRhACT = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional Integer as text. "" and null correspond, matching the null test AddNew(info)
    ''' applies.
    ''' </summary>
    Public Overridable Property s_NumMotLF_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumMotLF_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMotLF_CapRhACT, ColumnNames.NumMotLF_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumMotLF_CapRhACT)
            Else
                Me.NumMotLF_CapRhACT = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional Short as text. Non-empty text goes through SetShortAsString and then the Short
    ''' setter, whose range is -32768 to 32767.
    ''' </summary>
    Public Overridable Property s_NumLF_CapRhACT() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumLF_CapRhACT) Then
                Return String.Empty
            End If

            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumLF_CapRhACT, ColumnNames.NumLF_CapRhACT))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumLF_CapRhACT)
            Else
                Me.NumLF_CapRhACT = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created on first read and kept for the life of this entity; WhereClauseReset removes the
    ''' conditions added through it.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created on first read. The clause receives Me, so every condition it registers goes
            ' to this entity's Query under this entity's QuerySource.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on first read and kept for the life of this entity; AggregateClauseReset removes
    ''' the aggregates added through it.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created on first read and bound to this entity, so aggregates registered through it
            ' go to this entity's Query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property


    ''' <summary>
    ''' Holds one Field slot per column, all Nothing until filled through GetField.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Nothing until Where is first read. No code in this class sets it back to Nothing, so
    ''' WhereClauseReset empties the conditions but the same clause object stays.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Nothing until Aggregate is first read, then kept. AggregateClauseReset empties its
    ''' aggregates without replacing it.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Parameter names are the column names prefixed with "@". GetInsertCommand and
    ''' AddJoinCondition strip the "@" to get the column name back, so the two must stay in
    ''' step.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' Each read calls the factory again rather than returning a stored parameter.
        ''' </summary>
        Public Shared ReadOnly Property Anexo_CapRhACT() As UAUADODB.Parameter
            Get
                ' Each read builds a new object, so a value set on the Parameter returned by one
                ' read is not visible through a later read. Code that needs the value has to keep
                ' the returned object.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexo_CapRhACT", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_CapRhACT() As UAUADODB.Parameter
            Get
                ' The name @Num_CapRhACT is the text GetInsertCommand compares against. That
                ' comparison is how the insert leaves the identity out of the column list and
                ' marks it as an output.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_CapRhACT", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_CapRhACT() As UAUADODB.Parameter
            Get
                ' TinyInt, the same type as Anexo_CapRhACT, matching the Byte property
                ' Status_CapRhACT.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_CapRhACT", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_CapRhACT() As UAUADODB.Parameter
            Get
                ' SmallInt, matching the Short property Empresa_CapRhACT; NumLF_CapRhACT uses the
                ' same type.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_CapRhACT", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_CapRhACT() As UAUADODB.Parameter
            Get
                ' Size 5 is the declared length of this VarChar; the fixed-width types pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_CapRhACT", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumCapRh_CapRhACT() As UAUADODB.Parameter
            Get
                ' Int, matching the Integer property; Num_CapRhACT and NumMotLF_CapRhACT use the
                ' same type.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRh_CapRhACT", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoAdesao_CapRhACT() As UAUADODB.Parameter
            Get
                ' Bit, matching a Boolean property; Modalidade_CapRhACT and
                ' AjudaCompensatoria_CapRhACT use the same type.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoAdesao_CapRhACT", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Modalidade_CapRhACT() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Modalidade_CapRhACT", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataComunicado_CapRhACT() As UAUADODB.Parameter
            Get
                ' DateTime with size 0. All seven date columns use this same definition, whether
                ' they are required or optional.
                Return UAUADODBUtil.CriaADODBAParameter("@DataComunicado_CapRhACT", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicioAcordo_CapRhACT() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicioAcordo_CapRhACT", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataFinalAcordo_CapRhACT() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFinalAcordo_CapRhACT", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcAjudaCompensatoria_CapRhACT() As UAUADODB.Parameter
            Get
                ' The two percentage parameters use the ADO double type instead of an
                ' SqlDbType, with the extra arguments 5 and 2.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcAjudaCompensatoria_CapRhACT", UAUADODB.DataTypeEnum.adDouble, 5, 2)
            End Get
        End Property

        Public Shared ReadOnly Property PorcReducaoCargaHoraria_CapRhACT() As UAUADODB.Parameter
            Get
                ' Same type and extra arguments as the other percentage parameter, so the two
                ' percentage columns are bound alike.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcReducaoCargaHoraria_CapRhACT", UAUADODB.DataTypeEnum.adDouble, 5, 2)
            End Get
        End Property

        Public Shared ReadOnly Property DataInterrupcao_CapRhACT() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInterrupcao_CapRhACT", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCancelamento_CapRhACT() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCancelamento_CapRhACT", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataGeracaoBEM_CapRhACT() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataGeracaoBEM_CapRhACT", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NomeArquivo_CapRhACT() As UAUADODB.Parameter
            Get
                ' VarChar with size 60.
                Return UAUADODBUtil.CriaADODBAParameter("@NomeArquivo_CapRhACT", SqlDbType.VarChar, 60)
            End Get
        End Property

        Public Shared ReadOnly Property AjudaCompensatoria_CapRhACT() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AjudaCompensatoria_CapRhACT", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_CapRhACT() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_CapRhACT", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_CapRhACT() As UAUADODB.Parameter
            Get
                ' VarChar with size 8.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_CapRhACT", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property NumMotLF_CapRhACT() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMotLF_CapRhACT", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumLF_CapRhACT() As UAUADODB.Parameter
            Get
                ' SmallInt, like Empresa_CapRhACT. This is the parameter CreateParameters appends
                ' just before the identity key.
                Return UAUADODBUtil.CriaADODBAParameter("@NumLF_CapRhACT", SqlDbType.SmallInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Must return the same strings as ColumnNames. This copy exists because it is exposed to
    ''' COM as instance properties.
    ''' </summary>
    <ComClass()>
    Public Class CapRhAcordoContratoTrabalhoColumnNames

        Public ReadOnly Property Anexo_CapRhACT() As String
            Get
                ' Each literal here must equal the matching ColumnNames constant. Nothing ties the
                ' two together, so a change to one has to be repeated in the other by hand.
                Return "Anexo_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property Num_CapRhACT() As String
            Get
                ' Same text as ColumnNames.Num_CapRhACT, the key and identity column.
                Return "Num_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property Status_CapRhACT() As String
            Get
                Return "Status_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property Empresa_CapRhACT() As String
            Get
                Return "Empresa_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property Obra_CapRhACT() As String
            Get
                Return "Obra_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property NumCapRh_CapRhACT() As String
            Get
                Return "NumCapRh_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property TipoAdesao_CapRhACT() As String
            Get
                Return "TipoAdesao_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property Modalidade_CapRhACT() As String
            Get
                Return "Modalidade_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property DataComunicado_CapRhACT() As String
            Get
                Return "DataComunicado_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property DataInicioAcordo_CapRhACT() As String
            Get
                Return "DataInicioAcordo_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property DataFinalAcordo_CapRhACT() As String
            Get
                Return "DataFinalAcordo_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property PorcAjudaCompensatoria_CapRhACT() As String
            Get
                Return "PorcAjudaCompensatoria_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property PorcReducaoCargaHoraria_CapRhACT() As String
            Get
                Return "PorcReducaoCargaHoraria_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property DataInterrupcao_CapRhACT() As String
            Get
                Return "DataInterrupcao_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property DataCancelamento_CapRhACT() As String
            Get
                Return "DataCancelamento_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property DataGeracaoBEM_CapRhACT() As String
            Get
                Return "DataGeracaoBEM_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property NomeArquivo_CapRhACT() As String
            Get
                Return "NomeArquivo_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property AjudaCompensatoria_CapRhACT() As String
            Get
                Return "AjudaCompensatoria_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property DataCad_CapRhACT() As String
            Get
                Return "DataCad_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property UsrCad_CapRhACT() As String
            Get
                Return "UsrCad_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property NumMotLF_CapRhACT() As String
            Get
                Return "NumMotLF_CapRhACT"
            End Get
        End Property

        Public ReadOnly Property NumLF_CapRhACT() As String
            Get
                Return "NumLF_CapRhACT"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constants used for field lookups, null checks and where and join keys; each string must
    ''' equal a column name in the table.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' A Const is substituted at each place it is used. Changing a value here therefore updates
        ''' the accessors, tear-offs and key methods, but not the literal strings that GetInfoData
        ''' and the join tear-offs write out themselves.
        ''' </summary>
        Public Const Anexo_CapRhACT As String = "Anexo_CapRhACT"
        ''' <summary>
        ''' The key and identity column, returned by both GetPrimaryKeyFields and GetIdentityField.
        ''' </summary>
        Public Const Num_CapRhACT As String = "Num_CapRhACT"
        Public Const Status_CapRhACT As String = "Status_CapRhACT"
        Public Const Empresa_CapRhACT As String = "Empresa_CapRhACT"
        Public Const Obra_CapRhACT As String = "Obra_CapRhACT"
        Public Const NumCapRh_CapRhACT As String = "NumCapRh_CapRhACT"
        Public Const TipoAdesao_CapRhACT As String = "TipoAdesao_CapRhACT"
        Public Const Modalidade_CapRhACT As String = "Modalidade_CapRhACT"
        Public Const DataComunicado_CapRhACT As String = "DataComunicado_CapRhACT"
        Public Const DataInicioAcordo_CapRhACT As String = "DataInicioAcordo_CapRhACT"
        Public Const DataFinalAcordo_CapRhACT As String = "DataFinalAcordo_CapRhACT"
        Public Const PorcAjudaCompensatoria_CapRhACT As String = "PorcAjudaCompensatoria_CapRhACT"
        Public Const PorcReducaoCargaHoraria_CapRhACT As String = "PorcReducaoCargaHoraria_CapRhACT"
        Public Const DataInterrupcao_CapRhACT As String = "DataInterrupcao_CapRhACT"
        Public Const DataCancelamento_CapRhACT As String = "DataCancelamento_CapRhACT"
        Public Const DataGeracaoBEM_CapRhACT As String = "DataGeracaoBEM_CapRhACT"
        Public Const NomeArquivo_CapRhACT As String = "NomeArquivo_CapRhACT"
        Public Const AjudaCompensatoria_CapRhACT As String = "AjudaCompensatoria_CapRhACT"
        Public Const DataCad_CapRhACT As String = "DataCad_CapRhACT"
        Public Const UsrCad_CapRhACT As String = "UsrCad_CapRhACT"
        Public Const NumMotLF_CapRhACT As String = "NumMotLF_CapRhACT"
        Public Const NumLF_CapRhACT As String = "NumLF_CapRhACT"
    End Class

    ''' <summary>
    ''' One ADODB Field reference per column for the typed accessors; it is private, so only
    ''' this class fills it.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Auto-implemented properties, each Nothing until assigned. The typed accessors hand the
        ''' slot to GetField together with the column name.
        ''' </summary>
        Public Property Anexo_CapRhACT As UAUADODB.Field
        Public Property Num_CapRhACT As UAUADODB.Field
        Public Property Status_CapRhACT As UAUADODB.Field
        Public Property Empresa_CapRhACT As UAUADODB.Field
        Public Property Obra_CapRhACT As UAUADODB.Field
        Public Property NumCapRh_CapRhACT As UAUADODB.Field
        Public Property TipoAdesao_CapRhACT As UAUADODB.Field
        Public Property Modalidade_CapRhACT As UAUADODB.Field
        Public Property DataComunicado_CapRhACT As UAUADODB.Field
        Public Property DataInicioAcordo_CapRhACT As UAUADODB.Field
        Public Property DataFinalAcordo_CapRhACT As UAUADODB.Field
        Public Property PorcAjudaCompensatoria_CapRhACT As UAUADODB.Field
        Public Property PorcReducaoCargaHoraria_CapRhACT As UAUADODB.Field
        Public Property DataInterrupcao_CapRhACT As UAUADODB.Field
        Public Property DataCancelamento_CapRhACT As UAUADODB.Field
        Public Property DataGeracaoBEM_CapRhACT As UAUADODB.Field
        Public Property NomeArquivo_CapRhACT As UAUADODB.Field
        Public Property AjudaCompensatoria_CapRhACT As UAUADODB.Field
        Public Property DataCad_CapRhACT As UAUADODB.Field
        Public Property UsrCad_CapRhACT As UAUADODB.Field
        Public Property NumMotLF_CapRhACT As UAUADODB.Field
        Public Property NumLF_CapRhACT As UAUADODB.Field

    End Class

#Region "Where Clause"
    ''' <summary>
    ''' Typed entry point for where conditions on this table; the registration rule is in
    ''' TearOffWhereParameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Stores the owning entity. The tear-off and WhereClauseReset both reach the Query through
        ''' this reference.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Made once per clause and reused by every column property.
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
        ''' The first read registers a condition through TearOff and caches it. Later reads
        ''' return that same object and add nothing, so Where.X refers to a single condition per
        ''' column until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Anexo_CapRhACT() As WhereParameter
            Get
                If _Anexo_CapRhACT_W Is Nothing Then
                    _Anexo_CapRhACT_W = TearOff.Anexo_CapRhACT
                End If
                Return _Anexo_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property Num_CapRhACT() As WhereParameter
            Get
                ' The key condition binds through the Int parameter. Because the condition is
                ' cached, anything done through a second read of Where.Num_CapRhACT acts on the
                ' same condition object.
                If _Num_CapRhACT_W Is Nothing Then
                    _Num_CapRhACT_W = TearOff.Num_CapRhACT
                End If
                Return _Num_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property Status_CapRhACT() As WhereParameter
            Get
                If _Status_CapRhACT_W Is Nothing Then
                    _Status_CapRhACT_W = TearOff.Status_CapRhACT
                End If
                Return _Status_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property Empresa_CapRhACT() As WhereParameter
            Get
                ' The cached condition carries the SmallInt definition from the factory, matching
                ' the Short property.
                If _Empresa_CapRhACT_W Is Nothing Then
                    _Empresa_CapRhACT_W = TearOff.Empresa_CapRhACT
                End If
                Return _Empresa_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property Obra_CapRhACT() As WhereParameter
            Get
                ' The cached condition carries the VarChar definition of size 5 from the factory.
                If _Obra_CapRhACT_W Is Nothing Then
                    _Obra_CapRhACT_W = TearOff.Obra_CapRhACT
                End If
                Return _Obra_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property NumCapRh_CapRhACT() As WhereParameter
            Get
                If _NumCapRh_CapRhACT_W Is Nothing Then
                    _NumCapRh_CapRhACT_W = TearOff.NumCapRh_CapRhACT
                End If
                Return _NumCapRh_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property TipoAdesao_CapRhACT() As WhereParameter
            Get
                If _TipoAdesao_CapRhACT_W Is Nothing Then
                    ' The cached condition carries a Bit parameter, matching the Boolean property.
                    _TipoAdesao_CapRhACT_W = TearOff.TipoAdesao_CapRhACT
                End If
                Return _TipoAdesao_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property Modalidade_CapRhACT() As WhereParameter
            Get
                If _Modalidade_CapRhACT_W Is Nothing Then
                    _Modalidade_CapRhACT_W = TearOff.Modalidade_CapRhACT
                End If
                Return _Modalidade_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property DataComunicado_CapRhACT() As WhereParameter
            Get
                If _DataComunicado_CapRhACT_W Is Nothing Then
                    ' This property gives back one cached condition, so a second bound on
                    ' DataComunicado_CapRhACT has to come from TearOff directly.
                    _DataComunicado_CapRhACT_W = TearOff.DataComunicado_CapRhACT
                End If
                Return _DataComunicado_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property DataInicioAcordo_CapRhACT() As WhereParameter
            Get
                If _DataInicioAcordo_CapRhACT_W Is Nothing Then
                    _DataInicioAcordo_CapRhACT_W = TearOff.DataInicioAcordo_CapRhACT
                End If
                Return _DataInicioAcordo_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property DataFinalAcordo_CapRhACT() As WhereParameter
            Get
                If _DataFinalAcordo_CapRhACT_W Is Nothing Then
                    _DataFinalAcordo_CapRhACT_W = TearOff.DataFinalAcordo_CapRhACT
                End If
                Return _DataFinalAcordo_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property PorcAjudaCompensatoria_CapRhACT() As WhereParameter
            Get
                If _PorcAjudaCompensatoria_CapRhACT_W Is Nothing Then
                    _PorcAjudaCompensatoria_CapRhACT_W = TearOff.PorcAjudaCompensatoria_CapRhACT
                End If
                Return _PorcAjudaCompensatoria_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property PorcReducaoCargaHoraria_CapRhACT() As WhereParameter
            Get
                If _PorcReducaoCargaHoraria_CapRhACT_W Is Nothing Then
                    _PorcReducaoCargaHoraria_CapRhACT_W = TearOff.PorcReducaoCargaHoraria_CapRhACT
                End If
                Return _PorcReducaoCargaHoraria_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property DataInterrupcao_CapRhACT() As WhereParameter
            Get
                If _DataInterrupcao_CapRhACT_W Is Nothing Then
                    _DataInterrupcao_CapRhACT_W = TearOff.DataInterrupcao_CapRhACT
                End If
                Return _DataInterrupcao_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property DataCancelamento_CapRhACT() As WhereParameter
            Get
                If _DataCancelamento_CapRhACT_W Is Nothing Then
                    _DataCancelamento_CapRhACT_W = TearOff.DataCancelamento_CapRhACT
                End If
                Return _DataCancelamento_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property DataGeracaoBEM_CapRhACT() As WhereParameter
            Get
                If _DataGeracaoBEM_CapRhACT_W Is Nothing Then
                    _DataGeracaoBEM_CapRhACT_W = TearOff.DataGeracaoBEM_CapRhACT
                End If
                Return _DataGeracaoBEM_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property NomeArquivo_CapRhACT() As WhereParameter
            Get
                ' The cached condition carries the VarChar definition of size 60.
                If _NomeArquivo_CapRhACT_W Is Nothing Then
                    _NomeArquivo_CapRhACT_W = TearOff.NomeArquivo_CapRhACT
                End If
                Return _NomeArquivo_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property AjudaCompensatoria_CapRhACT() As WhereParameter
            Get
                If _AjudaCompensatoria_CapRhACT_W Is Nothing Then
                    _AjudaCompensatoria_CapRhACT_W = TearOff.AjudaCompensatoria_CapRhACT
                End If
                Return _AjudaCompensatoria_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property DataCad_CapRhACT() As WhereParameter
            Get
                If _DataCad_CapRhACT_W Is Nothing Then
                    _DataCad_CapRhACT_W = TearOff.DataCad_CapRhACT
                End If
                Return _DataCad_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_CapRhACT() As WhereParameter
            Get
                If _UsrCad_CapRhACT_W Is Nothing Then
                    _UsrCad_CapRhACT_W = TearOff.UsrCad_CapRhACT
                End If
                Return _UsrCad_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property NumMotLF_CapRhACT() As WhereParameter
            Get
                If _NumMotLF_CapRhACT_W Is Nothing Then
                    _NumMotLF_CapRhACT_W = TearOff.NumMotLF_CapRhACT
                End If
                Return _NumMotLF_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property NumLF_CapRhACT() As WhereParameter
            Get
                If _NumLF_CapRhACT_W Is Nothing Then
                    ' Last cached condition. Like the others, it stays until WhereClauseReset sets
                    ' its field back to Nothing.
                    _NumLF_CapRhACT_W = TearOff.NumLF_CapRhACT
                End If
                Return _NumLF_CapRhACT_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters together with the query's where list, and both steps
        ''' are needed. Flushing only the query would leave these properties returning
        ''' parameters the query no longer holds. Clearing only the caches would leave the old
        ''' conditions in the query, and a new read would add another one.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Clearing each cache makes the next read of that column go through TearOff again and
            ' register a new condition.
            _Anexo_CapRhACT_W = Nothing
            _Num_CapRhACT_W = Nothing
            _Status_CapRhACT_W = Nothing
            _Empresa_CapRhACT_W = Nothing
            _Obra_CapRhACT_W = Nothing
            _NumCapRh_CapRhACT_W = Nothing
            _TipoAdesao_CapRhACT_W = Nothing
            _Modalidade_CapRhACT_W = Nothing
            _DataComunicado_CapRhACT_W = Nothing
            _DataInicioAcordo_CapRhACT_W = Nothing
            _DataFinalAcordo_CapRhACT_W = Nothing
            _PorcAjudaCompensatoria_CapRhACT_W = Nothing
            _PorcReducaoCargaHoraria_CapRhACT_W = Nothing
            _DataInterrupcao_CapRhACT_W = Nothing
            _DataCancelamento_CapRhACT_W = Nothing
            _DataGeracaoBEM_CapRhACT_W = Nothing
            _NomeArquivo_CapRhACT_W = Nothing
            _AjudaCompensatoria_CapRhACT_W = Nothing
            _DataCad_CapRhACT_W = Nothing
            _UsrCad_CapRhACT_W = Nothing
            _NumMotLF_CapRhACT_W = Nothing
            _NumLF_CapRhACT_W = Nothing
            ' Runs after the caches are cleared. This call is the one that empties the Query's
            ' where list, and that list also holds any conditions added through TearOff directly.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache per column. Nothing means the next read of that column's property registers a
        ''' new condition.
        ''' </summary>
        Private _Anexo_CapRhACT_W As WhereParameter = Nothing
        Private _Num_CapRhACT_W As WhereParameter = Nothing
        Private _Status_CapRhACT_W As WhereParameter = Nothing
        Private _Empresa_CapRhACT_W As WhereParameter = Nothing
        Private _Obra_CapRhACT_W As WhereParameter = Nothing
        Private _NumCapRh_CapRhACT_W As WhereParameter = Nothing
        Private _TipoAdesao_CapRhACT_W As WhereParameter = Nothing
        Private _Modalidade_CapRhACT_W As WhereParameter = Nothing
        Private _DataComunicado_CapRhACT_W As WhereParameter = Nothing
        Private _DataInicioAcordo_CapRhACT_W As WhereParameter = Nothing
        Private _DataFinalAcordo_CapRhACT_W As WhereParameter = Nothing
        Private _PorcAjudaCompensatoria_CapRhACT_W As WhereParameter = Nothing
        Private _PorcReducaoCargaHoraria_CapRhACT_W As WhereParameter = Nothing
        Private _DataInterrupcao_CapRhACT_W As WhereParameter = Nothing
        Private _DataCancelamento_CapRhACT_W As WhereParameter = Nothing
        Private _DataGeracaoBEM_CapRhACT_W As WhereParameter = Nothing
        Private _NomeArquivo_CapRhACT_W As WhereParameter = Nothing
        Private _AjudaCompensatoria_CapRhACT_W As WhereParameter = Nothing
        Private _DataCad_CapRhACT_W As WhereParameter = Nothing
        Private _UsrCad_CapRhACT_W As WhereParameter = Nothing
        Private _NumMotLF_CapRhACT_W As WhereParameter = Nothing
        Private _NumLF_CapRhACT_W As WhereParameter = Nothing

        ''' <summary>
        ''' Private, yet the nested TearOffWhereParameter reads it through _clause, because nested
        ''' classes in Visual Basic may read private members of the class that contains them.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Kept for the life of the clause. WhereClauseReset leaves it in place, since the tear-off
        ''' holds only its clause reference and no per-column state.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter = Nothing

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the clause, through which each property reaches the entity, its Query and its
            ''' QuerySource.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read creates a new WhereParameter with operand Equal and registers it with
            ''' the entity's query. Reading TearOff.X twice therefore adds two conditions on
            ''' that column, for example a lower and an upper bound.
            ''' </summary>
            Public ReadOnly Property Anexo_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexo_CapRhACT, Parameters.Anexo_CapRhACT, WhereParameter.Operand.Equal)
                    ' The condition is registered against QuerySource, the table name set in
                    ' the constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_CapRhACT() As WhereParameter
                Get
                    ' Condition on the key column, bound through a fresh Int parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_CapRhACT, Parameters.Num_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_CapRhACT, Parameters.Status_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_CapRhACT, Parameters.Empresa_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_CapRhACT() As WhereParameter
                Get
                    ' Text condition; the factory gives it a VarChar parameter of size 5.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_CapRhACT, Parameters.Obra_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRh_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRh_CapRhACT, Parameters.NumCapRh_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAdesao_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAdesao_CapRhACT, Parameters.TipoAdesao_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Modalidade_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Modalidade_CapRhACT, Parameters.Modalidade_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataComunicado_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataComunicado_CapRhACT, Parameters.DataComunicado_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicioAcordo_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicioAcordo_CapRhACT, Parameters.DataInicioAcordo_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFinalAcordo_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFinalAcordo_CapRhACT, Parameters.DataFinalAcordo_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAjudaCompensatoria_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcAjudaCompensatoria_CapRhACT, Parameters.PorcAjudaCompensatoria_CapRhACT, WhereParameter.Operand.Equal)
                    ' Percentage condition, bound through the adDouble parameter with the extra
                    ' arguments 5 and 2.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcReducaoCargaHoraria_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcReducaoCargaHoraria_CapRhACT, Parameters.PorcReducaoCargaHoraria_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInterrupcao_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInterrupcao_CapRhACT, Parameters.DataInterrupcao_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCancelamento_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCancelamento_CapRhACT, Parameters.DataCancelamento_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataGeracaoBEM_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataGeracaoBEM_CapRhACT, Parameters.DataGeracaoBEM_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeArquivo_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeArquivo_CapRhACT, Parameters.NomeArquivo_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AjudaCompensatoria_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AjudaCompensatoria_CapRhACT, Parameters.AjudaCompensatoria_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_CapRhACT, Parameters.DataCad_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_CapRhACT, Parameters.UsrCad_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMotLF_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMotLF_CapRhACT, Parameters.NumMotLF_CapRhACT, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLF_CapRhACT() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLF_CapRhACT, Parameters.NumLF_CapRhACT, WhereParameter.Operand.Equal)
                    ' Like every property here, the new condition is registered before it is
                    ' returned. Discarding the return value therefore still leaves the condition
                    ' in the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning WhereClause. Its _entity gives every property the Query and QuerySource
            ''' to register with.
            ''' </summary>
            Private _clause As WhereClause
        End Class
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Typed entry point for aggregates on this table; the registration rule is in
    ''' TearOffAggregateParameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Stores the owning entity, whose Query receives every aggregate and is flushed by
        ''' AggregateClauseReset.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Made once per clause and reused by every column property.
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
        ''' Cached the same way as the where properties, so repeated reads add one aggregate per
        ''' column until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Anexo_CapRhACT() As AggregateParameter
            Get
                If _Anexo_CapRhACT_W Is Nothing Then
                    _Anexo_CapRhACT_W = TearOff.Anexo_CapRhACT
                End If
                Return _Anexo_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property Num_CapRhACT() As AggregateParameter
            Get
                ' Cached aggregate on the key column. Repeated reads return it instead of adding a
                ' second aggregate.
                If _Num_CapRhACT_W Is Nothing Then
                    _Num_CapRhACT_W = TearOff.Num_CapRhACT
                End If
                Return _Num_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property Status_CapRhACT() As AggregateParameter
            Get
                If _Status_CapRhACT_W Is Nothing Then
                    _Status_CapRhACT_W = TearOff.Status_CapRhACT
                End If
                Return _Status_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property Empresa_CapRhACT() As AggregateParameter
            Get
                If _Empresa_CapRhACT_W Is Nothing Then
                    _Empresa_CapRhACT_W = TearOff.Empresa_CapRhACT
                End If
                Return _Empresa_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property Obra_CapRhACT() As AggregateParameter
            Get
                ' Cached aggregate on the text column; it is built with the VarChar parameter of
                ' size 5.
                If _Obra_CapRhACT_W Is Nothing Then
                    _Obra_CapRhACT_W = TearOff.Obra_CapRhACT
                End If
                Return _Obra_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property NumCapRh_CapRhACT() As AggregateParameter
            Get
                If _NumCapRh_CapRhACT_W Is Nothing Then
                    _NumCapRh_CapRhACT_W = TearOff.NumCapRh_CapRhACT
                End If
                Return _NumCapRh_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property TipoAdesao_CapRhACT() As AggregateParameter
            Get
                If _TipoAdesao_CapRhACT_W Is Nothing Then
                    _TipoAdesao_CapRhACT_W = TearOff.TipoAdesao_CapRhACT
                End If
                Return _TipoAdesao_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property Modalidade_CapRhACT() As AggregateParameter
            Get
                If _Modalidade_CapRhACT_W Is Nothing Then
                    _Modalidade_CapRhACT_W = TearOff.Modalidade_CapRhACT
                End If
                Return _Modalidade_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property DataComunicado_CapRhACT() As AggregateParameter
            Get
                If _DataComunicado_CapRhACT_W Is Nothing Then
                    _DataComunicado_CapRhACT_W = TearOff.DataComunicado_CapRhACT
                End If
                Return _DataComunicado_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property DataInicioAcordo_CapRhACT() As AggregateParameter
            Get
                If _DataInicioAcordo_CapRhACT_W Is Nothing Then
                    _DataInicioAcordo_CapRhACT_W = TearOff.DataInicioAcordo_CapRhACT
                End If
                Return _DataInicioAcordo_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property DataFinalAcordo_CapRhACT() As AggregateParameter
            Get
                If _DataFinalAcordo_CapRhACT_W Is Nothing Then
                    _DataFinalAcordo_CapRhACT_W = TearOff.DataFinalAcordo_CapRhACT
                End If
                Return _DataFinalAcordo_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property PorcAjudaCompensatoria_CapRhACT() As AggregateParameter
            Get
                If _PorcAjudaCompensatoria_CapRhACT_W Is Nothing Then
                    _PorcAjudaCompensatoria_CapRhACT_W = TearOff.PorcAjudaCompensatoria_CapRhACT
                End If
                Return _PorcAjudaCompensatoria_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property PorcReducaoCargaHoraria_CapRhACT() As AggregateParameter
            Get
                If _PorcReducaoCargaHoraria_CapRhACT_W Is Nothing Then
                    _PorcReducaoCargaHoraria_CapRhACT_W = TearOff.PorcReducaoCargaHoraria_CapRhACT
                End If
                Return _PorcReducaoCargaHoraria_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property DataInterrupcao_CapRhACT() As AggregateParameter
            Get
                If _DataInterrupcao_CapRhACT_W Is Nothing Then
                    _DataInterrupcao_CapRhACT_W = TearOff.DataInterrupcao_CapRhACT
                End If
                Return _DataInterrupcao_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property DataCancelamento_CapRhACT() As AggregateParameter
            Get
                If _DataCancelamento_CapRhACT_W Is Nothing Then
                    _DataCancelamento_CapRhACT_W = TearOff.DataCancelamento_CapRhACT
                End If
                Return _DataCancelamento_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property DataGeracaoBEM_CapRhACT() As AggregateParameter
            Get
                If _DataGeracaoBEM_CapRhACT_W Is Nothing Then
                    _DataGeracaoBEM_CapRhACT_W = TearOff.DataGeracaoBEM_CapRhACT
                End If
                Return _DataGeracaoBEM_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property NomeArquivo_CapRhACT() As AggregateParameter
            Get
                If _NomeArquivo_CapRhACT_W Is Nothing Then
                    _NomeArquivo_CapRhACT_W = TearOff.NomeArquivo_CapRhACT
                End If
                Return _NomeArquivo_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property AjudaCompensatoria_CapRhACT() As AggregateParameter
            Get
                If _AjudaCompensatoria_CapRhACT_W Is Nothing Then
                    _AjudaCompensatoria_CapRhACT_W = TearOff.AjudaCompensatoria_CapRhACT
                End If
                Return _AjudaCompensatoria_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property DataCad_CapRhACT() As AggregateParameter
            Get
                If _DataCad_CapRhACT_W Is Nothing Then
                    _DataCad_CapRhACT_W = TearOff.DataCad_CapRhACT
                End If
                Return _DataCad_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_CapRhACT() As AggregateParameter
            Get
                If _UsrCad_CapRhACT_W Is Nothing Then
                    ' Cached aggregate on UsrCad_CapRhACT, built with the VarChar parameter of
                    ' size 8.
                    _UsrCad_CapRhACT_W = TearOff.UsrCad_CapRhACT
                End If
                Return _UsrCad_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property NumMotLF_CapRhACT() As AggregateParameter
            Get
                If _NumMotLF_CapRhACT_W Is Nothing Then
                    _NumMotLF_CapRhACT_W = TearOff.NumMotLF_CapRhACT
                End If
                Return _NumMotLF_CapRhACT_W
            End Get
        End Property

        Public ReadOnly Property NumLF_CapRhACT() As AggregateParameter
            Get
                If _NumLF_CapRhACT_W Is Nothing Then
                    _NumLF_CapRhACT_W = TearOff.NumLF_CapRhACT
                End If
                Return _NumLF_CapRhACT_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the caches and the query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Anexo_CapRhACT_W = Nothing
            _Num_CapRhACT_W = Nothing
            _Status_CapRhACT_W = Nothing
            _Empresa_CapRhACT_W = Nothing
            _Obra_CapRhACT_W = Nothing
            _NumCapRh_CapRhACT_W = Nothing
            _TipoAdesao_CapRhACT_W = Nothing
            _Modalidade_CapRhACT_W = Nothing
            _DataComunicado_CapRhACT_W = Nothing
            _DataInicioAcordo_CapRhACT_W = Nothing
            _DataFinalAcordo_CapRhACT_W = Nothing
            _PorcAjudaCompensatoria_CapRhACT_W = Nothing
            _PorcReducaoCargaHoraria_CapRhACT_W = Nothing
            _DataInterrupcao_CapRhACT_W = Nothing
            _DataCancelamento_CapRhACT_W = Nothing
            _DataGeracaoBEM_CapRhACT_W = Nothing
            _NomeArquivo_CapRhACT_W = Nothing
            _AjudaCompensatoria_CapRhACT_W = Nothing
            _DataCad_CapRhACT_W = Nothing
            _UsrCad_CapRhACT_W = Nothing
            _NumMotLF_CapRhACT_W = Nothing
            _NumLF_CapRhACT_W = Nothing
            ' Empties the Query's aggregate list. The where list is not touched by this call.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Per-column aggregate caches. Nothing means the next read registers a new aggregate.
        ''' </summary>
        Private _Anexo_CapRhACT_W As AggregateParameter = Nothing
        Private _Num_CapRhACT_W As AggregateParameter = Nothing
        Private _Status_CapRhACT_W As AggregateParameter = Nothing
        Private _Empresa_CapRhACT_W As AggregateParameter = Nothing
        Private _Obra_CapRhACT_W As AggregateParameter = Nothing
        Private _NumCapRh_CapRhACT_W As AggregateParameter = Nothing
        Private _TipoAdesao_CapRhACT_W As AggregateParameter = Nothing
        Private _Modalidade_CapRhACT_W As AggregateParameter = Nothing
        Private _DataComunicado_CapRhACT_W As AggregateParameter = Nothing
        Private _DataInicioAcordo_CapRhACT_W As AggregateParameter = Nothing
        Private _DataFinalAcordo_CapRhACT_W As AggregateParameter = Nothing
        Private _PorcAjudaCompensatoria_CapRhACT_W As AggregateParameter = Nothing
        Private _PorcReducaoCargaHoraria_CapRhACT_W As AggregateParameter = Nothing
        Private _DataInterrupcao_CapRhACT_W As AggregateParameter = Nothing
        Private _DataCancelamento_CapRhACT_W As AggregateParameter = Nothing
        Private _DataGeracaoBEM_CapRhACT_W As AggregateParameter = Nothing
        Private _NomeArquivo_CapRhACT_W As AggregateParameter = Nothing
        Private _AjudaCompensatoria_CapRhACT_W As AggregateParameter = Nothing
        Private _DataCad_CapRhACT_W As AggregateParameter = Nothing
        Private _UsrCad_CapRhACT_W As AggregateParameter = Nothing
        Private _NumMotLF_CapRhACT_W As AggregateParameter = Nothing
        Private _NumLF_CapRhACT_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The owning entity, whose Query holds the aggregates.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter = Nothing

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the clause, through which each property reaches the entity's Query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read creates and registers a new aggregate parameter. Unlike the where
            ''' tear-off, no table name is passed when registering.
            ''' </summary>
            Public ReadOnly Property Anexo_CapRhACT() As AggregateParameter
                Get
                    ' The local is named where but holds an aggregate. It is built from the column
                    ' name and the same factory parameter that a where condition on this column
                    ' uses.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexo_CapRhACT, Parameters.Anexo_CapRhACT)
                    ' Registered before it is returned, so even an unused return value leaves the
                    ' aggregate in the Query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_CapRhACT, Parameters.Num_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_CapRhACT, Parameters.Status_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_CapRhACT, Parameters.Empresa_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_CapRhACT() As AggregateParameter
                Get
                    ' Aggregate on the text column, carrying the VarChar parameter of size 5.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_CapRhACT, Parameters.Obra_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRh_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRh_CapRhACT, Parameters.NumCapRh_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAdesao_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAdesao_CapRhACT, Parameters.TipoAdesao_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Modalidade_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Modalidade_CapRhACT, Parameters.Modalidade_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataComunicado_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataComunicado_CapRhACT, Parameters.DataComunicado_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicioAcordo_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicioAcordo_CapRhACT, Parameters.DataInicioAcordo_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFinalAcordo_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFinalAcordo_CapRhACT, Parameters.DataFinalAcordo_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAjudaCompensatoria_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcAjudaCompensatoria_CapRhACT, Parameters.PorcAjudaCompensatoria_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcReducaoCargaHoraria_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcReducaoCargaHoraria_CapRhACT, Parameters.PorcReducaoCargaHoraria_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInterrupcao_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInterrupcao_CapRhACT, Parameters.DataInterrupcao_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCancelamento_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCancelamento_CapRhACT, Parameters.DataCancelamento_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataGeracaoBEM_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataGeracaoBEM_CapRhACT, Parameters.DataGeracaoBEM_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeArquivo_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeArquivo_CapRhACT, Parameters.NomeArquivo_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AjudaCompensatoria_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AjudaCompensatoria_CapRhACT, Parameters.AjudaCompensatoria_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_CapRhACT, Parameters.DataCad_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_CapRhACT, Parameters.UsrCad_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMotLF_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMotLF_CapRhACT, Parameters.NumMotLF_CapRhACT)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLF_CapRhACT() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLF_CapRhACT, Parameters.NumLF_CapRhACT)
                    ' The last column; like the rest, it adds one new aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The owning AggregateClause, used only to reach its _entity.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
    End Class
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Typed wrapper over one JoinParameter. Conditions and result columns are stored on the
    ''' JoinParameter, not on this wrapper, so a new wrapper sees them too.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Wraps an existing JoinParameter. Apart from the per-column caches below, the wrapper
        ''' holds no conditions of its own.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause and bound to that clause's JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Bound to this clause's JoinParameter, so conditions the tear-off creates are
                ' stored there and not on the wrapper.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The column is added to the JoinParameter's result list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)

            ' The column is added to the JoinParameter, so it stays listed even when the proxy
            ' later hands out a new JoinClause for the same alias.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            ' Empties only the result columns. The join conditions and the cached *_J fields are
            ' left as they are.
            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Only the JoinParameter's dictionary of conditions is emptied.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            ' Emptying the dictionary also removes the conditions AddJoinCondition stored under
            ' qualified keys, because they live in the same JoinConditions.
            Me._joinparameter.JoinConditions.Clear()
            ' The cached conditions are dropped along with the dictionary. Otherwise the
            ' properties would keep returning conditions the JoinParameter no longer holds.
            Me._Anexo_CapRhACT_J = Nothing
            Me._Num_CapRhACT_J = Nothing
            Me._Status_CapRhACT_J = Nothing
            Me._Empresa_CapRhACT_J = Nothing
            Me._Obra_CapRhACT_J = Nothing
            Me._NumCapRh_CapRhACT_J = Nothing
            Me._TipoAdesao_CapRhACT_J = Nothing
            Me._Modalidade_CapRhACT_J = Nothing
            Me._DataComunicado_CapRhACT_J = Nothing
            Me._DataInicioAcordo_CapRhACT_J = Nothing
            Me._DataFinalAcordo_CapRhACT_J = Nothing
            Me._PorcAjudaCompensatoria_CapRhACT_J = Nothing
            Me._PorcReducaoCargaHoraria_CapRhACT_J = Nothing
            Me._DataInterrupcao_CapRhACT_J = Nothing
            Me._DataCancelamento_CapRhACT_J = Nothing
            Me._DataGeracaoBEM_CapRhACT_J = Nothing
            Me._NomeArquivo_CapRhACT_J = Nothing
            Me._AjudaCompensatoria_CapRhACT_J = Nothing
            Me._DataCad_CapRhACT_J = Nothing
            Me._UsrCad_CapRhACT_J = Nothing
            Me._NumMotLF_CapRhACT_J = Nothing
            Me._NumLF_CapRhACT_J = Nothing

        End Sub

        ''' <summary>
        ''' Finds or creates a condition for ColumnParameter on this JoinParameter. FromJoinClause
        ''' decides only the key under which the condition is stored, and the column it describes is
        ''' always taken from ColumnParameter.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim parameterKey As String

            If FromJoinClause Is Nothing Then
                ' This unqualified key is the same string the TearOffJoinParameter properties
                ' look up. Both paths therefore share one condition per column on the same
                ' JoinParameter.
                parameterKey = ColumnParameter.Name.Replace("@", "")
            Else
                ' Qualified key: with an alias of T2 and the parameter @Empresa_CapRhACT, the key
                ' is [T2].[Empresa_CapRhACT]. Two calls that name different aliases for the same
                ' column therefore create two separate conditions.
                parameterKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim join As JoinCondition = Nothing
            ' A condition already stored under the same key is returned unchanged. Operand
            ' only applies when the condition is first created, so a later call with a
            ' different operand still gets the first condition back.
            If _joinparameter.JoinConditions.ContainsKey(parameterKey) Then
                join = _joinparameter.JoinConditions(parameterKey)
            Else
                ' A new condition stores the key as its first argument and passes Nothing where
                ' the tear-off properties pass the literal table name.
                join = New JoinCondition(parameterKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Stored on the JoinParameter, so a later call with the same key finds it. For an
                ' unqualified key, a tear-off read finds it too.
                _joinparameter.AddJoinCondition(join)
            End If

            Return join

        End Function

        ''' <summary>
        ''' Cached after the first read; the one-per-column rule itself is in
        ''' TearOffJoinParameter.
        ''' </summary>
        Public ReadOnly Property Anexo_CapRhACT() As JoinCondition
            Get
                If _Anexo_CapRhACT_J Is Nothing Then
                    _Anexo_CapRhACT_J = TearOff.Anexo_CapRhACT
                End If
                Return _Anexo_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property Num_CapRhACT() As JoinCondition
            Get
                ' Cached join condition on the key column. The first read goes through TearOff,
                ' which may return a condition that AddJoinCondition stored earlier under the
                ' plain name.
                If _Num_CapRhACT_J Is Nothing Then
                    _Num_CapRhACT_J = TearOff.Num_CapRhACT
                End If
                Return _Num_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property Status_CapRhACT() As JoinCondition
            Get
                If _Status_CapRhACT_J Is Nothing Then
                    _Status_CapRhACT_J = TearOff.Status_CapRhACT
                End If
                Return _Status_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property Empresa_CapRhACT() As JoinCondition
            Get
                ' Cached join condition on Empresa_CapRhACT. A fresh JoinClause for the same alias
                ' starts with this cache empty, yet finds the same stored condition.
                If _Empresa_CapRhACT_J Is Nothing Then
                    _Empresa_CapRhACT_J = TearOff.Empresa_CapRhACT
                End If
                Return _Empresa_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property Obra_CapRhACT() As JoinCondition
            Get
                If _Obra_CapRhACT_J Is Nothing Then
                    _Obra_CapRhACT_J = TearOff.Obra_CapRhACT
                End If
                Return _Obra_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property NumCapRh_CapRhACT() As JoinCondition
            Get
                If _NumCapRh_CapRhACT_J Is Nothing Then
                    _NumCapRh_CapRhACT_J = TearOff.NumCapRh_CapRhACT
                End If
                Return _NumCapRh_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property TipoAdesao_CapRhACT() As JoinCondition
            Get
                If _TipoAdesao_CapRhACT_J Is Nothing Then
                    _TipoAdesao_CapRhACT_J = TearOff.TipoAdesao_CapRhACT
                End If
                Return _TipoAdesao_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property Modalidade_CapRhACT() As JoinCondition
            Get
                If _Modalidade_CapRhACT_J Is Nothing Then
                    _Modalidade_CapRhACT_J = TearOff.Modalidade_CapRhACT
                End If
                Return _Modalidade_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property DataComunicado_CapRhACT() As JoinCondition
            Get
                If _DataComunicado_CapRhACT_J Is Nothing Then
                    _DataComunicado_CapRhACT_J = TearOff.DataComunicado_CapRhACT
                End If
                Return _DataComunicado_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property DataInicioAcordo_CapRhACT() As JoinCondition
            Get
                If _DataInicioAcordo_CapRhACT_J Is Nothing Then
                    _DataInicioAcordo_CapRhACT_J = TearOff.DataInicioAcordo_CapRhACT
                End If
                Return _DataInicioAcordo_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property DataFinalAcordo_CapRhACT() As JoinCondition
            Get
                If _DataFinalAcordo_CapRhACT_J Is Nothing Then
                    _DataFinalAcordo_CapRhACT_J = TearOff.DataFinalAcordo_CapRhACT
                End If
                Return _DataFinalAcordo_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property PorcAjudaCompensatoria_CapRhACT() As JoinCondition
            Get
                If _PorcAjudaCompensatoria_CapRhACT_J Is Nothing Then
                    _PorcAjudaCompensatoria_CapRhACT_J = TearOff.PorcAjudaCompensatoria_CapRhACT
                End If
                Return _PorcAjudaCompensatoria_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property PorcReducaoCargaHoraria_CapRhACT() As JoinCondition
            Get
                If _PorcReducaoCargaHoraria_CapRhACT_J Is Nothing Then
                    _PorcReducaoCargaHoraria_CapRhACT_J = TearOff.PorcReducaoCargaHoraria_CapRhACT
                End If
                Return _PorcReducaoCargaHoraria_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property DataInterrupcao_CapRhACT() As JoinCondition
            Get
                If _DataInterrupcao_CapRhACT_J Is Nothing Then
                    _DataInterrupcao_CapRhACT_J = TearOff.DataInterrupcao_CapRhACT
                End If
                Return _DataInterrupcao_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property DataCancelamento_CapRhACT() As JoinCondition
            Get
                If _DataCancelamento_CapRhACT_J Is Nothing Then
                    _DataCancelamento_CapRhACT_J = TearOff.DataCancelamento_CapRhACT
                End If
                Return _DataCancelamento_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property DataGeracaoBEM_CapRhACT() As JoinCondition
            Get
                If _DataGeracaoBEM_CapRhACT_J Is Nothing Then
                    _DataGeracaoBEM_CapRhACT_J = TearOff.DataGeracaoBEM_CapRhACT
                End If
                Return _DataGeracaoBEM_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property NomeArquivo_CapRhACT() As JoinCondition
            Get
                If _NomeArquivo_CapRhACT_J Is Nothing Then
                    _NomeArquivo_CapRhACT_J = TearOff.NomeArquivo_CapRhACT
                End If
                Return _NomeArquivo_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property AjudaCompensatoria_CapRhACT() As JoinCondition
            Get
                If _AjudaCompensatoria_CapRhACT_J Is Nothing Then
                    _AjudaCompensatoria_CapRhACT_J = TearOff.AjudaCompensatoria_CapRhACT
                End If
                Return _AjudaCompensatoria_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property DataCad_CapRhACT() As JoinCondition
            Get
                If _DataCad_CapRhACT_J Is Nothing Then
                    _DataCad_CapRhACT_J = TearOff.DataCad_CapRhACT
                End If
                Return _DataCad_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_CapRhACT() As JoinCondition
            Get
                If _UsrCad_CapRhACT_J Is Nothing Then
                    ' Cached join condition on UsrCad_CapRhACT, bound through the VarChar
                    ' parameter of size 8.
                    _UsrCad_CapRhACT_J = TearOff.UsrCad_CapRhACT
                End If
                Return _UsrCad_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property NumMotLF_CapRhACT() As JoinCondition
            Get
                If _NumMotLF_CapRhACT_J Is Nothing Then
                    _NumMotLF_CapRhACT_J = TearOff.NumMotLF_CapRhACT
                End If
                Return _NumMotLF_CapRhACT_J
            End Get
        End Property

        Public ReadOnly Property NumLF_CapRhACT() As JoinCondition
            Get
                If _NumLF_CapRhACT_J Is Nothing Then
                    _NumLF_CapRhACT_J = TearOff.NumLF_CapRhACT
                End If
                Return _NumLF_CapRhACT_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper caches. A new JoinClause from the proxy starts with all of them Nothing, and
        ''' ClearJoinConditions resets them.
        ''' </summary>
        Private _Anexo_CapRhACT_J As JoinCondition = Nothing
        Private _Num_CapRhACT_J As JoinCondition = Nothing
        Private _Status_CapRhACT_J As JoinCondition = Nothing
        Private _Empresa_CapRhACT_J As JoinCondition = Nothing
        Private _Obra_CapRhACT_J As JoinCondition = Nothing
        Private _NumCapRh_CapRhACT_J As JoinCondition = Nothing
        Private _TipoAdesao_CapRhACT_J As JoinCondition = Nothing
        Private _Modalidade_CapRhACT_J As JoinCondition = Nothing
        Private _DataComunicado_CapRhACT_J As JoinCondition = Nothing
        Private _DataInicioAcordo_CapRhACT_J As JoinCondition = Nothing
        Private _DataFinalAcordo_CapRhACT_J As JoinCondition = Nothing
        Private _PorcAjudaCompensatoria_CapRhACT_J As JoinCondition = Nothing
        Private _PorcReducaoCargaHoraria_CapRhACT_J As JoinCondition = Nothing
        Private _DataInterrupcao_CapRhACT_J As JoinCondition = Nothing
        Private _DataCancelamento_CapRhACT_J As JoinCondition = Nothing
        Private _DataGeracaoBEM_CapRhACT_J As JoinCondition = Nothing
        Private _NomeArquivo_CapRhACT_J As JoinCondition = Nothing
        Private _AjudaCompensatoria_CapRhACT_J As JoinCondition = Nothing
        Private _DataCad_CapRhACT_J As JoinCondition = Nothing
        Private _UsrCad_CapRhACT_J As JoinCondition = Nothing
        Private _NumMotLF_CapRhACT_J As JoinCondition = Nothing
        Private _NumLF_CapRhACT_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped JoinParameter, shared by every JoinClause the proxy creates for the same
        ''' alias.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Declared without an initializer, so it starts as Nothing, which the TearOff property
        ''' tests for.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Looks up or creates conditions keyed by plain column name on the JoinParameter.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' The parameter is named clause, but it holds the JoinParameter itself, not a
            ''' JoinClause.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Anexo_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The lookup by column name keeps one condition per column on this
                    ' JoinParameter. Repeated reads, even through new JoinClause wrappers,
                    ' return the stored condition instead of adding a second one.
                    If Me._clause.JoinConditions.ContainsKey("Anexo_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("Anexo_CapRhACT")
                    Else
                        ' The table name is a literal here rather than QuerySource, so it has to
                        ' be edited by hand if the table name in the constructor changes.
                        where = New JoinCondition(ColumnNames.Anexo_CapRhACT, Parameters.Anexo_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The literal looked up here and the ColumnNames constant passed to the new
                    ' condition hold the same text; keep them equal when renaming a column.
                    If Me._clause.JoinConditions.ContainsKey("Num_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("Num_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.Num_CapRhACT, Parameters.Num_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Status_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("Status_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.Status_CapRhACT, Parameters.Status_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Lookup by the plain name Empresa_CapRhACT; a condition stored by
                    ' AddJoinCondition under [alias].[Empresa_CapRhACT] has a different key and is
                    ' not returned here.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("Empresa_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_CapRhACT, Parameters.Empresa_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obra_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("Obra_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.Obra_CapRhACT, Parameters.Obra_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRh_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumCapRh_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("NumCapRh_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.NumCapRh_CapRhACT, Parameters.NumCapRh_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAdesao_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoAdesao_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("TipoAdesao_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.TipoAdesao_CapRhACT, Parameters.TipoAdesao_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Modalidade_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Modalidade_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("Modalidade_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.Modalidade_CapRhACT, Parameters.Modalidade_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataComunicado_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataComunicado_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("DataComunicado_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.DataComunicado_CapRhACT, Parameters.DataComunicado_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicioAcordo_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataInicioAcordo_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("DataInicioAcordo_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.DataInicioAcordo_CapRhACT, Parameters.DataInicioAcordo_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFinalAcordo_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataFinalAcordo_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("DataFinalAcordo_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.DataFinalAcordo_CapRhACT, Parameters.DataFinalAcordo_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcAjudaCompensatoria_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PorcAjudaCompensatoria_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("PorcAjudaCompensatoria_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.PorcAjudaCompensatoria_CapRhACT, Parameters.PorcAjudaCompensatoria_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcReducaoCargaHoraria_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("PorcReducaoCargaHoraria_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("PorcReducaoCargaHoraria_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.PorcReducaoCargaHoraria_CapRhACT, Parameters.PorcReducaoCargaHoraria_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInterrupcao_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataInterrupcao_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("DataInterrupcao_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.DataInterrupcao_CapRhACT, Parameters.DataInterrupcao_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCancelamento_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCancelamento_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("DataCancelamento_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.DataCancelamento_CapRhACT, Parameters.DataCancelamento_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataGeracaoBEM_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataGeracaoBEM_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("DataGeracaoBEM_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.DataGeracaoBEM_CapRhACT, Parameters.DataGeracaoBEM_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeArquivo_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Same lookup-then-create pattern for NomeArquivo_CapRhACT, with its VarChar
                    ' parameter of size 60.
                    If Me._clause.JoinConditions.ContainsKey("NomeArquivo_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("NomeArquivo_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.NomeArquivo_CapRhACT, Parameters.NomeArquivo_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AjudaCompensatoria_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("AjudaCompensatoria_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("AjudaCompensatoria_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.AjudaCompensatoria_CapRhACT, Parameters.AjudaCompensatoria_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("DataCad_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_CapRhACT, Parameters.DataCad_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("UsrCad_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_CapRhACT, Parameters.UsrCad_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMotLF_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumMotLF_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("NumMotLF_CapRhACT")
                    Else
                        where = New JoinCondition(ColumnNames.NumMotLF_CapRhACT, Parameters.NumMotLF_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLF_CapRhACT() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumLF_CapRhACT") = True Then
                        where = Me._clause.JoinConditions("NumLF_CapRhACT")
                    Else
                        ' Every tear-off property follows this lookup-then-create pattern and
                        ' passes Operand.Equal, False and Nothing as the middle arguments.
                        where = New JoinCondition(ColumnNames.NumLF_CapRhACT, Parameters.NumLF_CapRhACT, "", WhereParameter.Operand.Equal, False, Nothing, "CapRhAcordoContratoTrabalho")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose JoinConditions every property searches and adds to.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' The join registry handed to Query; its indexer gives a typed JoinClause for a given
    ''' alias.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Each read wraps the stored JoinParameter in a new JoinClause, so the cached *_J
        ''' fields of an earlier wrapper are not reused. The same JoinCondition still comes
        ''' back, because TearOffJoinParameter first looks it up in JoinConditions by column
        ''' name.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An alias that was never added yields Nothing rather than an exception,
                    ' and callers must check for it before use.
                    Return Nothing
                End If

            End Get
        End Property

    End Class

#End Region

    ''' <summary>
    ''' Builds the INSERT for one row. The identity column Num_CapRhACT is left out of the
    ''' column list and comes back through an output parameter set by SCOPE_IDENTITY().
    ''' SCOPE_IDENTITY() returns the identity generated in this same scope, so identities
    ''' created by triggers or by other sessions are not picked up.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new command on each call. This method sets the command type, the parameters and the
        ' text, but assigns no parameter values.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' Collects the bracketed column list for the INSERT.
        Dim TamanhoSql As StringBuilder = New StringBuilder()
        ' Collects one ? marker per column, kept in step with TamanhoSql.
        Dim TamanhoSqlVALUES As StringBuilder = New StringBuilder()

        ' The command is plain SQL text with positional markers, not a stored procedure name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Appends all 22 parameters in the fixed order that the column list and markers below
        ' follow.
        Me.CreateParameters(cmd)

        ' Each non-key parameter adds "[Name]," to the column list and "?," to the values
        ' list, in the order CreateParameters appended them. With the 22 appended parameters
        ' this gives 21 columns and 21 markers; the 22nd marker is the one after SELECT.
        For Each oParam As UAUADODB.Parameter In cmd.Parameters
            ' Names are compared rather than objects because each read of Parameters.Num_CapRhACT
            ' builds a new Parameter; the one in cmd.Parameters is a different object with the
            ' same name.
            If oParam.Name <> _CapRhAcordoContratoTrabalho.Parameters.Num_CapRhACT.Name Then
                TamanhoSql.Append("[")
                ' Strips the @ to recover the column name, so @Anexo_CapRhACT becomes
                ' [Anexo_CapRhACT] in the list.
                TamanhoSql.Append(oParam.Name.Replace("@", ""))
                TamanhoSql.Append("],")
                TamanhoSqlVALUES.Append("?,")
            End If
        Next

        Dim oParameterRet As UAUADODB.Parameter = New UAUADODB.ParameterClass()

        ' ADO binds "?" markers by position, not by name. This output parameter fills the last
        ' marker only because CreateParameters appends Num_CapRhACT last.
        cmd.Parameters(_CapRhAcordoContratoTrabalho.Parameters.Num_CapRhACT.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma of each list, for example
        ' "[Anexo_CapRhACT],[Status_CapRhACT]," becomes "[Anexo_CapRhACT],[Status_CapRhACT]".
        ' The lists are never empty, because the loop always appends 21 columns.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, TamanhoSql.ToString(0, TamanhoSql.Length - 1), TamanhoSqlVALUES.ToString(0, TamanhoSqlVALUES.Length - 1), "?")

        ' For this table the text reads INSERT INTO [CapRhAcordoContratoTrabalho]
        ' ([Anexo_CapRhACT] through [NumLF_CapRhACT]) VALUES (twenty-one markers), followed by
        ' SELECT ? = SCOPE_IDENTITY(), which makes 21 columns and 22 markers in all.
        Return cmd
    End Function

    ''' <summary>
    ''' The update text is built by the base class from the same 22 parameters that
    ''' CreateParameters gives the insert.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' A new command on each call, built like the insert's command, except that the text is
        ' left to GetSQLUpdate.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Num_CapRhACT is again appended last, so the update sees the same parameter order as the
        ' insert.
        CreateParameters(cmd)
        ' GetSQLUpdate receives the appended parameters and returns the text. This method adds no
        ' key condition of its own.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended, so the WHERE text from GetWherePrimaryKey has only
    ''' Num_CapRhACT to bind to.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command
        Dim parameters As StringBuilder = New StringBuilder()

        ' A new command on each call, holding just one parameter.
        cmd = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Parameters.Num_CapRhACT builds a new Int parameter, so this command owns its own key
        ' parameter object.
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.Num_CapRhACT)

        ' The parameter declaration text comes first and the DELETE is appended after it, so
        ' both run as one command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' For this table, the text after the declaration is DELETE FROM
        ' [CapRhAcordoContratoTrabalho] WHERE, followed by the key condition from the base class.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The append order is part of the SQL the insert builds. The column list and "?" markers
    ''' follow this order, and Num_CapRhACT must stay the last one appended. A parameter placed
    ''' after it would take the position of the identity output, and a data column would receive
    ''' the SCOPE_IDENTITY() binding.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)


        ' Each Append gets a new Parameter from the factory, so two commands built here never
        ' share parameter objects. The order is the order of the Parameters class, with
        ' Num_CapRhACT moved from second place to last.
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.Anexo_CapRhACT)
        ' Status_CapRhACT is second, so it fills the second ? marker. Reordering these appends
        ' reorders the column list and the markers together.
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.Status_CapRhACT)
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.Empresa_CapRhACT)
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.Obra_CapRhACT)
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.NumCapRh_CapRhACT)
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.TipoAdesao_CapRhACT)
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.Modalidade_CapRhACT)
        ' The first of the seven dates, eighth in the insert's column list.
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.DataComunicado_CapRhACT)
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.DataInicioAcordo_CapRhACT)
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.DataFinalAcordo_CapRhACT)
        ' The two percentage parameters, adDouble with 5 and 2, are eleventh and twelfth in the
        ' column list.
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.PorcAjudaCompensatoria_CapRhACT)
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.PorcReducaoCargaHoraria_CapRhACT)
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.DataInterrupcao_CapRhACT)
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.DataCancelamento_CapRhACT)
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.DataGeracaoBEM_CapRhACT)
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.NomeArquivo_CapRhACT)
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.AjudaCompensatoria_CapRhACT)
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.DataCad_CapRhACT)
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.UsrCad_CapRhACT)
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.NumMotLF_CapRhACT)
        ' NumLF_CapRhACT is the 21st append and the last data column in the INSERT's column list.
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.NumLF_CapRhACT)
        ' Must remain the last append; GetInsertCommand relies on it for the SELECT ... =
        ' SCOPE_IDENTITY() marker.
        cmd.Parameters.Append(_CapRhAcordoContratoTrabalho.Parameters.Num_CapRhACT)

    End Sub

    ''' <summary>
    ''' Num_CapRhACT is the only key column reported to the base class.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' A one-element array. A second key column added here would also need its own parameter in
        ' GetDeleteCommand and LoadByPrimaryKey, which each append only Num_CapRhACT.
        Return New String() {_CapRhAcordoContratoTrabalho.ColumnNames.Num_CapRhACT}

    End Function

    ''' <summary>
    ''' The same column is the identity, which is why the insert leaves it out of its column
    ''' list.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String

        ' Returns the ColumnNames constant rather than the @ parameter name, so the text matches
        ' the key column exactly.
        Return _CapRhAcordoContratoTrabalho.ColumnNames.Num_CapRhACT

    End Function

#Region "Rewind e Item"

    ''' <summary>
    ''' Puts the cursor on the zero-based row Index by rewinding and stepping forward. For
    ''' example, with 5 rows, Index 2 does two MoveNext calls and lands on the third row.
    ''' </summary>
    Public Overloads Sub Item(ByVal Index As Integer)
        ' Loop counter shared by both stepping loops.
        Dim i As Integer
        ' An Index at or beyond RowCount is not rejected. The cursor instead steps
        ' RowCount - 1 times from the first row, which takes it to the last row.
        If Index >= RowCount Then
            Rewind()
            ' With RowCount 5 and Index 7, this loop runs from 0 to 3, making four MoveNext calls
            ' and landing on the fifth and last row. With RowCount 0 and Index 0 the test above is
            ' already true, the loop from 0 to -2 runs zero times, and only Rewind happens.
            For i = 0 To RowCount - 2
                MoveNext()
            Next
            Return
        End If

        ' Zero and negative values of Index both land on the first row.
        If Index <= 0 Then
            Rewind()
            Return
        End If

        Rewind()
        ' With 5 rows and Index 4, i runs from 0 to 3, making four MoveNext calls that land on the
        ' fifth row, the same place an Index of 5 or more reaches.
        For i = 0 To Index - 1
            MoveNext()
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Nothing until Joins is first read; Query is told about the proxy only at that point.
    ''' </summary>
    Private _joins As _CapRhAcordoContratoTrabalho.JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created on first read and registered with Query only then. Query and every
    ''' later caller therefore share the same proxy instance.
    ''' </summary>
    Public ReadOnly Property Joins As _CapRhAcordoContratoTrabalho.JoinsProxy

        Get

            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                ' SetJoins receives the same object that is returned below, so the joins added
                ' through this property are the ones Query holds.
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins

        End Get

    End Property

#Region "Insert, Update e Delete"
    ''' <summary>
    ''' Single validation entry point for AddNew, Insert and Alter; only the not-null checks run
    ''' here.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCapRhAcordoContratoTrabalhoInfo As CapRhAcordoContratoTrabalhoInfo)

        ' The Try only rethrows. Any exception from the not-null checks, including one caused by a
        ' Nothing info, reaches the caller unchanged.
        Try

            ' This is the only check that runs. AddNew, Insert and Alter rely on it throwing so
            ' that they stop before touching the row set or the database.
            ValidaDadosNotNull(objCapRhAcordoContratoTrabalhoInfo)

        Catch ex As System.Exception
            ' Throw without an argument rethrows the same exception with its original stack
            ' trace.
            Throw
        End Try

    End Sub


    Private Sub ValidaDELETE(ByVal Num_CapRhACT As Integer)

    End Sub

    ''' <summary>
    ''' Collects every missing required field before throwing. The caller then sees all of them
    ''' in one exception rather than only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCapRhAcordoContratoTrabalhoInfo As CapRhAcordoContratoTrabalhoInfo)
        ' Collects one name plus a comma for each missing field. If it is still empty after the
        ' six checks, nothing is thrown.
        Dim campoInvalido As String = ""
        ' An info of Nothing makes the first member access throw a NullReferenceException, which
        ' the Catch passes on.
        Try
            ' Strings are checked only for Nothing; an empty string passes this check.
            If objCapRhAcordoContratoTrabalhoInfo.Obra_CapRhACT Is Nothing Then
                ' The name added is the column name, the same text as in ColumnNames, followed by
                ' a comma as the separator.
                campoInvalido += "Obra_CapRhACT,"
            End If

            ' Dates are value types and can never be Nothing, so an unset date is found by
            ' comparing with the time-only value 12:00:00 AM, which has no date part. A real
            ' date at midnight on an actual day does not match.
            If objCapRhAcordoContratoTrabalhoInfo.DataComunicado_CapRhACT = CDate("#12:00:00 AM#") Then
                campoInvalido += "DataComunicado_CapRhACT,"
            End If

            ' Each date is tested separately, so two missing dates add two names to the list.
            If objCapRhAcordoContratoTrabalhoInfo.DataInicioAcordo_CapRhACT = CDate("#12:00:00 AM#") Then
                campoInvalido += "DataInicioAcordo_CapRhACT,"
            End If

            If objCapRhAcordoContratoTrabalhoInfo.DataFinalAcordo_CapRhACT = CDate("#12:00:00 AM#") Then
                campoInvalido += "DataFinalAcordo_CapRhACT,"
            End If

            ' DataCad_CapRhACT is the fourth and last date tested.
            If objCapRhAcordoContratoTrabalhoInfo.DataCad_CapRhACT = CDate("#12:00:00 AM#") Then
                campoInvalido += "DataCad_CapRhACT,"
            End If

            ' UsrCad_CapRhACT is the sixth and last field tested.
            If objCapRhAcordoContratoTrabalhoInfo.UsrCad_CapRhACT Is Nothing Then
                campoInvalido += "UsrCad_CapRhACT,"
            End If

            ' For example, if Obra_CapRhACT and UsrCad_CapRhACT are both Nothing, the list
            ' passed on is "Obra_CapRhACT,UsrCad_CapRhACT,", with the trailing comma still in
            ' place.
            If campoInvalido <> "" Then
                ' The first argument is an empty string and the second is the list of names.
                ' Numeric and Boolean members never appear in the list, because none of them is
                ' tested.
                Throw New ExceptionValoresInvalidos("", campoInvalido)
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Fills a row from the info. If rows are loaded and one has the same key, that row is
    ''' overwritten in memory. If no loaded row has the key, a new row is added. With no rows
    ''' loaded, the key search is skipped and a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCapRhAcordoContratoTrabalhoInfo As CapRhAcordoContratoTrabalhoInfo)

        ' The Try only rethrows. If a setter fails part way through, the columns already written
        ' stay in the row, because nothing here undoes them.
        Try

            ' Validation runs before any row is added or chosen, so a rejected info leaves the
            ' row set untouched.
            ValidaDados(objCapRhAcordoContratoTrabalhoInfo)

            ' The key search needs loaded rows to search in, so it only runs when RowCount is
            ' not zero.
            If (Me.RowCount <> 0) Then
                ' The search runs on the info, so it uses whatever key the info carries. It moves
                ' the cursor, and when a row matches, the writes below land on that row.
                MyBase.FindByPrimaryKey(objCapRhAcordoContratoTrabalhoInfo)

                ' EOF after the search means no loaded row has this key.
                If (Me.DefaultView.EOF = True) Then
                    ' Reached only when no loaded row matched; the writes below then fill the new
                    ' row.
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded, a new row is added without any search.
                MyBase.AddNew()
            End If

            ' Optional columns are copied only when the info holds a value; a null in the info
            ' sets the column null here. The columns assigned without a check are always
            ' written: Status, Empresa, Obra, NumCapRh, TipoAdesao, Modalidade,
            ' DataComunicado, DataInicioAcordo, DataFinalAcordo, AjudaCompensatoria, DataCad
            ' and UsrCad.
            If (objCapRhAcordoContratoTrabalhoInfo.IsColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().Anexo_CapRhACT) = True) Then
                ' The column name is read from the info's ColumnNames(), and SetColumnNull clears
                ' the column with that name on this entity's current row.
                MyBase.SetColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().Anexo_CapRhACT)
            Else
                ' Reached only when Anexo_CapRhACT on the info is not null.
                Me.Anexo_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.Anexo_CapRhACT
            End If

            ' Num_CapRhACT is never copied from the info. A found row keeps its loaded key,
            ' and a new row has its key left to the identity returned by the insert command.
            Me.Status_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.Status_CapRhACT

            ' Written even when zero; this column gets no null test on the info.
            Me.Empresa_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.Empresa_CapRhACT

            ' ValidaDadosNotNull has already rejected Nothing, so a String reaches the row here.
            Me.Obra_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.Obra_CapRhACT

            Me.NumCapRh_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.NumCapRh_CapRhACT

            Me.TipoAdesao_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.TipoAdesao_CapRhACT

            Me.Modalidade_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.Modalidade_CapRhACT

            ' By this point the three agreement dates have passed the bare-midnight check.
            Me.DataComunicado_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.DataComunicado_CapRhACT

            Me.DataInicioAcordo_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.DataInicioAcordo_CapRhACT

            Me.DataFinalAcordo_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.DataFinalAcordo_CapRhACT

            ' For the first percentage column, a null in the info clears the row's column through
            ' SetColumnNull.
            If (objCapRhAcordoContratoTrabalhoInfo.IsColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().PorcAjudaCompensatoria_CapRhACT) = True) Then
                MyBase.SetColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().PorcAjudaCompensatoria_CapRhACT)
            Else
                Me.PorcAjudaCompensatoria_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.PorcAjudaCompensatoria_CapRhACT
            End If

            If (objCapRhAcordoContratoTrabalhoInfo.IsColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().PorcReducaoCargaHoraria_CapRhACT) = True) Then
                MyBase.SetColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().PorcReducaoCargaHoraria_CapRhACT)
            Else
                Me.PorcReducaoCargaHoraria_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.PorcReducaoCargaHoraria_CapRhACT
            End If

            ' The optional dates are copied only when set. On a found row, an existing date is
            ' therefore replaced by null when the info's column is null.
            If (objCapRhAcordoContratoTrabalhoInfo.IsColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().DataInterrupcao_CapRhACT) = True) Then
                MyBase.SetColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().DataInterrupcao_CapRhACT)
            Else
                Me.DataInterrupcao_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.DataInterrupcao_CapRhACT
            End If

            If (objCapRhAcordoContratoTrabalhoInfo.IsColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().DataCancelamento_CapRhACT) = True) Then
                MyBase.SetColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().DataCancelamento_CapRhACT)
            Else
                Me.DataCancelamento_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.DataCancelamento_CapRhACT
            End If

            If (objCapRhAcordoContratoTrabalhoInfo.IsColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().DataGeracaoBEM_CapRhACT) = True) Then
                MyBase.SetColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().DataGeracaoBEM_CapRhACT)
            Else
                Me.DataGeracaoBEM_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.DataGeracaoBEM_CapRhACT
            End If

            ' NomeArquivo_CapRhACT follows the same null rule as the optional dates.
            If (objCapRhAcordoContratoTrabalhoInfo.IsColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().NomeArquivo_CapRhACT) = True) Then
                MyBase.SetColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().NomeArquivo_CapRhACT)
            Else
                Me.NomeArquivo_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.NomeArquivo_CapRhACT
            End If

            ' Written without a null test, like the other Boolean columns.
            Me.AjudaCompensatoria_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.AjudaCompensatoria_CapRhACT

            ' DataCad_CapRhACT and UsrCad_CapRhACT are overwritten on a found row as well as on a
            ' new one.
            Me.DataCad_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.DataCad_CapRhACT

            Me.UsrCad_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.UsrCad_CapRhACT

            ' The last two columns are optional numbers and follow the same null rule.
            If (objCapRhAcordoContratoTrabalhoInfo.IsColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().NumMotLF_CapRhACT) = True) Then
                MyBase.SetColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().NumMotLF_CapRhACT)
            Else
                Me.NumMotLF_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.NumMotLF_CapRhACT
            End If

            If (objCapRhAcordoContratoTrabalhoInfo.IsColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().NumLF_CapRhACT) = True) Then
                MyBase.SetColumnNull(objCapRhAcordoContratoTrabalhoInfo.ColumnNames().NumLF_CapRhACT)
            Else
                Me.NumLF_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.NumLF_CapRhACT
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, inserts through the base class, and returns Num_CapRhACT as it stands on the
    ''' info after that call. The insert command returns the new identity through its output
    ''' parameter.
    ''' </summary>
    Public Overloads Function Insert(ByVal objCapRhAcordoContratoTrabalhoInfo As CapRhAcordoContratoTrabalhoInfo) As Integer

        Try
            ' Validation throws before the base insert, so an info that fails it never reaches the
            ' database.
            ValidaDados(objCapRhAcordoContratoTrabalhoInfo)

            ' The base insert is given the info itself, and Num_CapRhACT is read from that same
            ' object afterwards.
            MyBase.Insert(objCapRhAcordoContratoTrabalhoInfo)

            ' The value returned is whatever the info holds after the base call. This method does
            ' not read the command's output parameter itself.
            Return objCapRhAcordoContratoTrabalhoInfo.Num_CapRhACT

        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same validation as insert before the base update, so a missing required field
    ''' stops the update before any SQL is built.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objCapRhAcordoContratoTrabalhoInfo As CapRhAcordoContratoTrabalhoInfo)

        Try
            ' The same six not-null checks as the insert.
            ValidaDados(objCapRhAcordoContratoTrabalhoInfo)

            ' The base update receives the validated info unchanged.
            MyBase.Alter(objCapRhAcordoContratoTrabalhoInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by key alone. The info built here has only Num_CapRhACT set, and the overload
    ''' below does the work.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_CapRhACT As Integer)

        Try
            ' Called before the info is built; the info overload then calls it again with the same
            ' key.
            ValidaDELETE(Num_CapRhACT)

            ' A new info with only the key set; no other member is given a value here.
            Dim objCapRhAcordoContratoTrabalhoInfo As CapRhAcordoContratoTrabalhoInfo = New CapRhAcordoContratoTrabalhoInfo()

            objCapRhAcordoContratoTrabalhoInfo.Num_CapRhACT = Num_CapRhACT

            ' All of the database and local work happens in the info overload.
            Delete(objCapRhAcordoContratoTrabalhoInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base class, then removes the same row from
    ''' the rows this entity holds. This keeps the loaded view in step with the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objCapRhAcordoContratoTrabalhoInfo As CapRhAcordoContratoTrabalhoInfo)
        Dim objCapRhAcordoContratoTrabalho As New CapRhAcordoContratoTrabalho

        Try
            ' Runs before the database delete, so anything it throws stops both steps.
            ValidaDELETE(objCapRhAcordoContratoTrabalhoInfo.Num_CapRhACT)

            ' The database row is deleted first. If this throws, the loaded rows are left
            ' untouched.
            MyBase.Delete(objCapRhAcordoContratoTrabalhoInfo)

            ' With no rows loaded, there is nothing to remove locally.
            If (Me.RowCount <> 0) Then
                ' The key search below moves the cursor, so the position and filter are saved
                ' first and restored at the end. The caller's current row stays selected after
                ' the delete.
                Me.ArmazenarPosicaoEFiltro()

                ' A new info carrying only the key is used for the search, so no other field
                ' of the caller's object affects which row is found.
                Dim objCapRhAcordoContratoTrabalhoInfoAUX As CapRhAcordoContratoTrabalhoInfo = New CapRhAcordoContratoTrabalhoInfo()

                ' Only the key is copied, so the search below depends on Num_CapRhACT alone.
                objCapRhAcordoContratoTrabalhoInfoAUX.Num_CapRhACT = objCapRhAcordoContratoTrabalhoInfo.Num_CapRhACT

                ' Moves the cursor to the matching loaded row, or to EOF when no row matches.
                MyBase.FindByPrimaryKey(objCapRhAcordoContratoTrabalhoInfoAUX)

                ' EOF after the search means the row was not among the loaded rows, and
                ' nothing is removed locally.
                If (Me.DefaultView.EOF = False) Then
                    ' adAffectCurrent limits the removal to the row the search landed on.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' The local removal is accepted at once and only for the current row; the
                    ' database row was already deleted above.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Restores the saved position and filter whether or not a row was removed. An
                ' exception thrown before this line skips the restore.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Copies the current row into a new info object. Nullable columns that are null in the row
    ''' are not assigned, so those members keep the default value of a new info.
    ''' </summary>
    Public Function GetInfoData() As CapRhAcordoContratoTrabalhoInfo

        ' A new info on each call, so assigning to the returned object's members does not change
        ' the row.
        Dim objReturn As New CapRhAcordoContratoTrabalhoInfo()

        ' ADO sets EOF or BOF when there is no current row. This test is false in that
        ' case, and then a blank info is returned.
        If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then

            ' The null tests here use literal column names, not the ColumnNames constants, so
            ' these strings must be kept equal to the constants by hand.
            If Not MyBase.IsColumnNull("Anexo_CapRhACT") Then
                ' Copied only when the row's column holds a value.
                objReturn.Anexo_CapRhACT = Me.Anexo_CapRhACT
            End If

            ' Num_CapRhACT and the other columns copied without a null check below are read
            ' straight from the row.
            objReturn.Num_CapRhACT = Me.Num_CapRhACT

            ' Status_CapRhACT through DataFinalAcordo_CapRhACT are copied as a block without null
            ' tests, matching the columns AddNew(info) writes unconditionally.
            objReturn.Status_CapRhACT = Me.Status_CapRhACT

            objReturn.Empresa_CapRhACT = Me.Empresa_CapRhACT

            objReturn.Obra_CapRhACT = Me.Obra_CapRhACT

            objReturn.NumCapRh_CapRhACT = Me.NumCapRh_CapRhACT

            objReturn.TipoAdesao_CapRhACT = Me.TipoAdesao_CapRhACT

            objReturn.Modalidade_CapRhACT = Me.Modalidade_CapRhACT

            objReturn.DataComunicado_CapRhACT = Me.DataComunicado_CapRhACT

            objReturn.DataInicioAcordo_CapRhACT = Me.DataInicioAcordo_CapRhACT

            objReturn.DataFinalAcordo_CapRhACT = Me.DataFinalAcordo_CapRhACT

            ' From here through NomeArquivo_CapRhACT, each optional number and date has its own
            ' null test.
            If Not MyBase.IsColumnNull("PorcAjudaCompensatoria_CapRhACT") Then
                objReturn.PorcAjudaCompensatoria_CapRhACT = Me.PorcAjudaCompensatoria_CapRhACT
            End If

            If Not MyBase.IsColumnNull("PorcReducaoCargaHoraria_CapRhACT") Then
                objReturn.PorcReducaoCargaHoraria_CapRhACT = Me.PorcReducaoCargaHoraria_CapRhACT
            End If

            If Not MyBase.IsColumnNull("DataInterrupcao_CapRhACT") Then
                objReturn.DataInterrupcao_CapRhACT = Me.DataInterrupcao_CapRhACT
            End If

            If Not MyBase.IsColumnNull("DataCancelamento_CapRhACT") Then
                objReturn.DataCancelamento_CapRhACT = Me.DataCancelamento_CapRhACT
            End If

            If Not MyBase.IsColumnNull("DataGeracaoBEM_CapRhACT") Then
                objReturn.DataGeracaoBEM_CapRhACT = Me.DataGeracaoBEM_CapRhACT
            End If

            If Not MyBase.IsColumnNull("NomeArquivo_CapRhACT") Then
                objReturn.NomeArquivo_CapRhACT = Me.NomeArquivo_CapRhACT
            End If

            ' The last three required columns are copied without null tests, as in AddNew(info).
            objReturn.AjudaCompensatoria_CapRhACT = Me.AjudaCompensatoria_CapRhACT

            objReturn.DataCad_CapRhACT = Me.DataCad_CapRhACT

            objReturn.UsrCad_CapRhACT = Me.UsrCad_CapRhACT

            ' The final two optional columns close the copy, each behind a null test.
            If Not MyBase.IsColumnNull("NumMotLF_CapRhACT") Then
                objReturn.NumMotLF_CapRhACT = Me.NumMotLF_CapRhACT
            End If

            If Not MyBase.IsColumnNull("NumLF_CapRhACT") Then
                objReturn.NumLF_CapRhACT = Me.NumLF_CapRhACT
            End If

        End If

        ' Either the filled info or, when the cursor is at EOF or BOF, the blank one created at
        ' the start.
        Return objReturn

    End Function

End Class
