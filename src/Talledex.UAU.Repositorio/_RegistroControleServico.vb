Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so callers work with a derived class. Everything this class calls through
''' MyBase, such as LoadFromSql, GetField, IsColumnNull, FindByPrimaryKey and the Insert, Alter and
''' Delete that take an info, comes from SqlClientEntity or its ancestors. The command builders
''' further down are Protected Overrides, so the base decides when to ask for an INSERT, UPDATE or
''' DELETE command, and this class only shapes the statement text and the parameter list.
''' </summary>
Public MustInherit Class _RegistroControleServico
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One Field slot per column, passed to GetField along with the column name by each typed
    ''' accessor.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' The table name is also what the Where tear-off passes as the table of each condition it
    ''' registers, so a derived class that changes QuerySource changes those conditions as well.
    ''' </summary>
    Public Sub New()
        ' QuerySource names the table in every statement this class builds: load, insert, update
        ' and delete.
        Me.QuerySource = "RegistroControleServico"
    End Sub

    ''' <summary>
    ''' Forwards straight to the base and fills no column. The overload taking an info, further
    ''' down, also calls MyBase.AddNew when it needs a fresh row and then copies all 18 columns into
    ''' it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Loads every row and column of the table. Unlike LoadByPrimaryKey and the DELETE command, the
    ''' table name goes into the text without square brackets. The Boolean comes straight from
    ''' LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listaParametros As ListDictionary = Nothing

        ' No parameters are needed, so Nothing is passed for the parameter list.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads at most the rows matching the full four-part key. The result is whatever LoadFromSql
    ''' reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodServico_ContServ As String, ByVal Emp_ContServ As Short, ByVal Num_ContServ As Integer, ByVal Obra_ContServ As String) As Boolean

        ' The dictionary maps each key Parameter object to its argument value. ListDictionary
        ' keeps insertion order, so the parameters reach CriaDeclaracaoParametros in the order
        ' Num, CodServico, Obra, Emp, the same order GetDeleteCommand appends them. The arguments
        ' are not checked, so a Nothing CodServico_ContServ or Obra_ContServ goes into the
        ' dictionary as a value.
        Dim listaParametros As ListDictionary
        ' Starts empty and is built up by three appends: the parameter declarations, the SELECT
        ' head and the key predicate.
        Dim strWhere As String = ""

        ' A new dictionary on each call, so parameters from an earlier load are never carried into
        ' this one.
        listaParametros = New ListDictionary()
        listaParametros.Add(_RegistroControleServico.Parameters.Num_ContServ, Num_ContServ)
        listaParametros.Add(_RegistroControleServico.Parameters.CodServico_ContServ, CodServico_ContServ)
        listaParametros.Add(_RegistroControleServico.Parameters.Obra_ContServ, Obra_ContServ)
        listaParametros.Add(_RegistroControleServico.Parameters.Emp_ContServ, Emp_ContServ)

        ' The parameter declarations come first in the batch, then the SELECT. The four parameters
        ' added above must cover every name returned by GetPrimaryKeyFields, because
        ' GetWherePrimaryKey builds the key predicate from that list.
        strWhere &= UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' After this append the text ends in SELECT * FROM [RegistroControleServico] WHERE
        ' followed by a space, and the key predicate is attached directly after it. The brackets
        ' make the table name a delimited identifier.
        strWhere &= "SELECT * FROM [" & Me.QuerySource & "] WHERE "

        ' Because the predicate comes from the base and the key list, any change to
        ' GetPrimaryKeyFields changes this query and the DELETE command together.
        strWhere &= MyBase.GetWherePrimaryKey()

        ' The same dictionary that produced the declarations is passed along with the text, and
        ' the command type is plain text, as in LoadAll.
        Return MyBase.LoadFromSql(strWhere, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function


    ''' <summary>
    ''' ColumnNames is hidden from COM, so this wrapper gives COM callers the same names as
    ''' read-only properties. It is created on first use and reused afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As RegistroControleServicoColumnNames
        ' Every wrapper only returns constants, so which instance a caller receives makes no
        ' difference to the names it reads.
        If m_ColumnNames Is Nothing Then
            m_ColumnNames = New RegistroControleServicoColumnNames()
        End If
        Return m_ColumnNames
    End Function
    ''' <summary>
    ''' Backing field for ColumnNamesCOM. Declared with Dim, which at class level makes it Private,
    ''' and it stays Nothing until the first call.
    ''' </summary>
    Dim m_ColumnNames As RegistroControleServicoColumnNames

    ''' <summary>
    ''' Integer key column, read and written through GetInteger and SetInteger and bound as an Int
    ''' parameter. It is one of the four names in GetPrimaryKeyFields, and both AddNew(info) and
    ''' GetInfoData copy it without a null check.
    ''' </summary>
    Public Overridable Property Num_ContServ As Integer
        Get
            ' Typed getters go through GetField with the cached slot and the column name. The s_
            ' accessors below use the same pair, so both views read the same field.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_ContServ, ColumnNames.Num_ContServ))
        End Get
        Set(value As Integer)
            ' Writes go to the same Field the getter reads, so a value set here is what
            ' GetInfoData copies for the current row.
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_ContServ, ColumnNames.Num_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' String key column, bound as VarChar of size 10. ValidaDadosNotNull rejects an info whose
    ''' value here is Nothing, so Insert, Alter and AddNew(info) never take a Nothing for it from an
    ''' info.
    ''' </summary>
    Public Overridable Property CodServico_ContServ As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodServico_ContServ, ColumnNames.CodServico_ContServ))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodServico_ContServ, ColumnNames.CodServico_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' String key column bound as VarChar of size 5, the shortest text parameter in the class. Like
    ''' CodServico_ContServ, it is checked against Nothing in ValidaDadosNotNull and copied without
    ''' a null check.
    ''' </summary>
    Public Overridable Property Obra_ContServ As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_ContServ, ColumnNames.Obra_ContServ))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_ContServ, ColumnNames.Obra_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' Optional text column bound as VarChar of size 255. AddNew(info) copies it only when the
    ''' info's column is not NULL and otherwise sets this column to NULL. GetInfoData makes the
    ''' reverse check before reading it.
    ''' </summary>
    Public Overridable Property LocalRegistro_ContServ As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.LocalRegistro_ContServ, ColumnNames.LocalRegistro_ContServ))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.LocalRegistro_ContServ, ColumnNames.LocalRegistro_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' Date column bound as DateTime. GetInfoData reads this getter only after IsColumnNull returns
    ''' False. For a column that may be NULL, s_DtAbertura_ContServ yields an empty string instead.
    ''' </summary>
    Public Overridable Property DtAbertura_ContServ As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtAbertura_ContServ, ColumnNames.DtAbertura_ContServ))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtAbertura_ContServ, ColumnNames.DtAbertura_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' Second of the four date columns. Like the others, it is copied with a null check in
    ''' AddNew(info) and GetInfoData, and its text form goes through GetDateTimeAsString.
    ''' </summary>
    Public Overridable Property DtFechar_ContServ As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtFechar_ContServ, ColumnNames.DtFechar_ContServ))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtFechar_ContServ, ColumnNames.DtFechar_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column bound as TinyInt, whose 0 to 255 range matches the .NET Byte type, so any value
    ''' a caller can assign here fits the parameter.
    ''' </summary>
    Public Overridable Property Aprovado_ContServ As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Aprovado_ContServ, ColumnNames.Aprovado_ContServ))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Aprovado_ContServ, ColumnNames.Aprovado_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' Text column bound as VarChar of size 255, the same size as LocalRegistro_ContServ. It is
    ''' copied with a null check in both directions between the entity and an info.
    ''' </summary>
    Public Overridable Property Responsavel_ContServ As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Responsavel_ContServ, ColumnNames.Responsavel_ContServ))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Responsavel_ContServ, ColumnNames.Responsavel_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' Free text column bound as the Text type rather than VarChar, with the largest size given to
    ''' any parameter here.
    ''' </summary>
    Public Overridable Property Anotacao_ContServ As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Anotacao_ContServ, ColumnNames.Anotacao_ContServ))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Anotacao_ContServ, ColumnNames.Anotacao_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' Text column bound as VarChar of size 8, the same size as UsrAlt_ContServ, and copied with
    ''' null checks like the other optional columns.
    ''' </summary>
    Public Overridable Property UsrCad_ContServ As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_ContServ, ColumnNames.UsrCad_ContServ))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_ContServ, ColumnNames.UsrCad_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' Date column bound as DateTime. When it is NULL, GetInfoData skips it and the info keeps its
    ''' own default for this property.
    ''' </summary>
    Public Overridable Property DtCad_ContServ As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtCad_ContServ, ColumnNames.DtCad_ContServ))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtCad_ContServ, ColumnNames.DtCad_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' VarChar of size 8, handled like UsrCad_ContServ in every copy and accessor.
    ''' </summary>
    Public Overridable Property UsrAlt_ContServ As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_ContServ, ColumnNames.UsrAlt_ContServ))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_ContServ, ColumnNames.UsrAlt_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' Last of the four DateTime columns. Text conversion for all of them is left to the base
    ''' GetDateTimeAsString and SetDateTimeAsString, so the text format is whatever those helpers
    ''' use.
    ''' </summary>
    Public Overridable Property DtAlt_ContServ As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtAlt_ContServ, ColumnNames.DtAlt_ContServ))
        End Get
        Set(value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtAlt_ContServ, ColumnNames.DtAlt_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column bound as Int. Unlike Num_ContServ it is not part of the key, and it is copied
    ''' only when not NULL.
    ''' </summary>
    Public Overridable Property CodResp_ContServ As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodResp_ContServ, ColumnNames.CodResp_ContServ))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodResp_ContServ, ColumnNames.CodResp_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' Short key column bound as SmallInt, so its values lie between -32768 and 32767. AddNew(info)
    ''' and GetInfoData copy it directly, whatever its null state.
    ''' </summary>
    Public Overridable Property Emp_ContServ As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Emp_ContServ, ColumnNames.Emp_ContServ))
        End Get
        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Emp_ContServ, ColumnNames.Emp_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column bound as TinyInt and copied with null checks, unlike TipoOrigem_ContServ just
    ''' below.
    ''' </summary>
    Public Overridable Property Anexos_ContServ As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_ContServ, ColumnNames.Anexos_ContServ))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_ContServ, ColumnNames.Anexos_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column bound as TinyInt. It is the only non-key column that AddNew(info) and
    ''' GetInfoData copy without checking IsColumnNull, so a NULL in the source is read through the
    ''' typed getter rather than carried over as NULL.
    ''' </summary>
    Public Overridable Property TipoOrigem_ContServ As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoOrigem_ContServ, ColumnNames.TipoOrigem_ContServ))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoOrigem_ContServ, ColumnNames.TipoOrigem_ContServ), value)
        End Set
    End Property

    ''' <summary>
    ''' Text column bound as VarChar of size 100. It is the last entry in CreateParameters, and
    ''' therefore the last column and the last "?" of the INSERT.
    ''' </summary>
    Public Overridable Property Origem_ContServ As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Origem_ContServ, ColumnNames.Origem_ContServ))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Origem_ContServ, ColumnNames.Origem_ContServ), value)
        End Set
    End Property


    ''' <summary>
    ''' Text view of Num_ContServ. For example, writing "42" converts through SetIntegerAsString and
    ''' assigns through the typed setter, while writing "" makes the column NULL. A later read
    ''' returns GetIntegerAsString's text for the stored integer in the first case and "" in the
    ''' second.
    ''' </summary>
    Public Overridable Property s_Num_ContServ As String
        Get
            ' A NULL column reads as an empty string, matching the setter, so NULL round-trips
            ' through these text accessors.
            If MyBase.IsColumnNull(ColumnNames.Num_ContServ) Then
                ' The null check comes before any field access, so GetIntegerAsString is never
                ' called for a NULL column.
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_ContServ, ColumnNames.Num_ContServ))
            End If
        End Get
        Set(value As String)
            ' An empty string clears the column to NULL rather than storing "". For this reason an
            ' empty text value cannot be written through the s_ accessors. Any other text is
            ' converted by the base helper, which decides what happens with input that does not
            ' parse.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Num_ContServ)
            Else
                ' The assignment goes through the Overridable typed property rather than calling
                ' SetInteger directly, so an override of Num_ContServ in a derived class also sees
                ' writes made as text.
                Me.Num_ContServ = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Key column in text form. Because "" becomes NULL here, a caller cannot set this key to an
    ''' empty string through this property, and a NULL key reads back as "".
    ''' </summary>
    Public Overridable Property s_CodServico_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodServico_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodServico_ContServ, ColumnNames.CodServico_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodServico_ContServ)
            Else
                Me.CodServico_ContServ = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' The other string key. GetStringAsString and SetStringAsString are used even though the
    ''' column already holds text, so whatever those helpers do to text is applied here too.
    ''' </summary>
    Public Overridable Property s_Obra_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_ContServ, ColumnNames.Obra_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Obra_ContServ)
            Else
                Me.Obra_ContServ = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text form of LocalRegistro_ContServ. Writing "" here gives a NULL that AddNew(info) and
    ''' GetInfoData treat as missing when copying between entity and info.
    ''' </summary>
    Public Overridable Property s_LocalRegistro_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.LocalRegistro_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.LocalRegistro_ContServ, ColumnNames.LocalRegistro_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.LocalRegistro_ContServ)
            Else
                Me.LocalRegistro_ContServ = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Date in text form. Text other than "" is parsed by SetDateTimeAsString before going through
    ''' the DateTime setter, and the getter formats with GetDateTimeAsString. A value round-trips
    ''' only when both helpers agree on a format.
    ''' </summary>
    Public Overridable Property s_DtAbertura_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtAbertura_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtAbertura_ContServ, ColumnNames.DtAbertura_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DtAbertura_ContServ)
            Else
                Me.DtAbertura_ContServ = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_DtFechar_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtFechar_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtFechar_ContServ, ColumnNames.DtFechar_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DtFechar_ContServ)
            Else
                Me.DtFechar_ContServ = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Byte in text form. "200" fits the Byte range, but a value above 255 cannot be held by the
    ''' Byte the helper returns, and what happens then is decided by SetByteAsString.
    ''' </summary>
    Public Overridable Property s_Aprovado_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Aprovado_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Aprovado_ContServ, ColumnNames.Aprovado_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Aprovado_ContServ)
            Else
                Me.Aprovado_ContServ = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_Responsavel_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Responsavel_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Responsavel_ContServ, ColumnNames.Responsavel_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Responsavel_ContServ)
            Else
                Me.Responsavel_ContServ = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text form of the Text column. Apart from the empty-string rule, the content passes through
    ''' SetStringAsString and GetStringAsString unchanged by this class.
    ''' </summary>
    Public Overridable Property s_Anotacao_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anotacao_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Anotacao_ContServ, ColumnNames.Anotacao_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Anotacao_ContServ)
            Else
                Me.Anotacao_ContServ = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_UsrCad_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_ContServ, ColumnNames.UsrCad_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_ContServ)
            Else
                Me.UsrCad_ContServ = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_DtCad_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtCad_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtCad_ContServ, ColumnNames.DtCad_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DtCad_ContServ)
            Else
                Me.DtCad_ContServ = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_UsrAlt_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_ContServ, ColumnNames.UsrAlt_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_ContServ)
            Else
                Me.UsrAlt_ContServ = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_DtAlt_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DtAlt_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtAlt_ContServ, ColumnNames.DtAlt_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DtAlt_ContServ)
            Else
                Me.DtAlt_ContServ = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same integer pattern as s_Num_ContServ, but on a non-key column. Clearing it with "" gives
    ''' the same NULL that AddNew(info) writes when the info's column is NULL.
    ''' </summary>
    Public Overridable Property s_CodResp_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodResp_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodResp_ContServ, ColumnNames.CodResp_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodResp_ContServ)
            Else
                Me.CodResp_ContServ = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Short in text form: "-5" and "32767" are within the range of the Short that SetShortAsString
    ''' returns, and "40000" is not.
    ''' </summary>
    Public Overridable Property s_Emp_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Emp_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Emp_ContServ, ColumnNames.Emp_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Emp_ContServ)
            Else
                Me.Emp_ContServ = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_Anexos_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_ContServ, ColumnNames.Anexos_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_ContServ)
            Else
                Me.Anexos_ContServ = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text form of TipoOrigem_ContServ. A NULL set here by writing "" is still read through the
    ''' typed getter by GetInfoData, because that method copies this column without a null check.
    ''' </summary>
    Public Overridable Property s_TipoOrigem_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoOrigem_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoOrigem_ContServ, ColumnNames.TipoOrigem_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TipoOrigem_ContServ)
            Else
                Me.TipoOrigem_ContServ = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Last of the text accessors. All 18 follow the same rule, so a caller moving a row through
    ''' text gets NULL for every blank field and a blank for every NULL.
    ''' </summary>
    Public Overridable Property s_Origem_ContServ As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Origem_ContServ) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Origem_ContServ, ColumnNames.Origem_ContServ))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Origem_ContServ)
            Else
                Me.Origem_ContServ = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Backing field for Where. It stays Nothing until the property is first read, and nothing in
    ''' this class sets it back to Nothing.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first use and reused afterwards, so conditions added through Where accumulate on
    ''' this entity's query until WhereClauseReset.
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
    ''' Backing field for Aggregate, created on first read like the where clause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on first use and reused afterwards, so aggregates accumulate on this entity's query
    ''' until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property


    ' Insert Command Method
    Protected Overrides Function GetInsertCommand() As Command

        ' A fresh command on each call, so no parameter or text is shared between two inserts.
        Dim cmd As New UAUADODB.CommandClass()

        ' Collects the bracketed column names, each followed by a comma.
        Dim strColunas As New StringBuilder()
        ' Collects one "?" marker per column, matching strColunas in count and order.
        Dim strValues As New StringBuilder()

        ' Plain text command, so the provider receives the statement as written, with positional
        ' markers.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Fills cmd.Parameters with all 18 columns, and the loop below reads them back in that
        ' order.
        Me.CreateParameters(cmd)

        ' Each name loses its "@" and gains brackets: "@Obra_ContServ" becomes "[Obra_ContServ]".
        ' The column names therefore come from the Parameters factory names, not from ColumnNames,
        ' and the list runs [Num_ContServ] through [Origem_ContServ] in CreateParameters order.
        For Each p As Parameter In cmd.Parameters
            ' The INSERT uses positional "?" markers, so the column list and the values must come
            ' from this one loop over cmd.Parameters. Reordering CreateParameters changes both
            ' together; building either list another way would pair values with the wrong columns.
            strColunas.Append("[" & p.Name.Replace("@", "") & "],")
            ' With 18 parameters the loop leaves eighteen markers, each followed by a comma, and
            ' the last comma is cut off when the text is assembled.
            strValues.Append("?,")

        Next


        ' ToString(0, Length - 1) drops the trailing comma from each list. For example,
        ' "[Num_ContServ],[CodServico_ContServ]," becomes "[Num_ContServ],[CodServico_ContServ]".
        ' This relies on CreateParameters appending at least one parameter: with an empty builder
        ' the length would be -1 and the call would throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColunas.ToString(0, strColunas.Length() - 1), strValues.ToString(0, strValues.Length() - 1))


        ' No parameter value is set in this method. The command is returned with the INSERT text
        ' and with parameters carrying only the name, type and size given to the factory.
        Return cmd

    End Function


    ''' <summary>
    ''' Unlike the insert, the statement text comes from the base GetSQLUpdate, which receives all
    ''' 18 parameters, including the four key columns.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        ' A new command each time, so repeated updates never reuse parameters from an earlier
        ' call.
        Dim cmd As New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        ' The update text is built from the full parameter list created just above. The statement
        ' therefore depends on CreateParameters running first.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    'Delete Command Method
    Protected Overrides Function GetDeleteCommand() As Command

        ' A fresh command for each delete.
        Dim cmd As New UAUADODB.CommandClass()
        Dim sb As New StringBuilder()

        ' Plain text command, as for insert and update.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the four key parameters are appended, because the DELETE filters on the key alone
        ' and needs no other column values.
        cmd.Parameters.Append(_RegistroControleServico.Parameters.Num_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.CodServico_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.Obra_ContServ)
        ' Emp_ContServ is appended last, the same order LoadByPrimaryKey uses for its dictionary.
        cmd.Parameters.Append(_RegistroControleServico.Parameters.Emp_ContServ)

        ' The parameter declarations go ahead of the DELETE in the same command text, followed by
        ' the key predicate from GetWherePrimaryKey.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The text becomes the parameter declarations, then DELETE FROM [RegistroControleServico]
        ' WHERE, then the key predicate, all sent as one batch.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function


    ''' <summary>
    ''' The order here sets both the column order and the "?" order of the INSERT, and it is also
    ''' the parameter list given to GetSQLUpdate. All 18 columns are appended, including the four
    ''' key columns.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' Num_ContServ comes first, so it is the first column of the INSERT and the first "?"
        ' marker.
        cmd.Parameters.Append(_RegistroControleServico.Parameters.Num_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.CodServico_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.Obra_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.LocalRegistro_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.DtAbertura_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.DtFechar_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.Aprovado_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.Responsavel_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.Anotacao_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.UsrCad_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.DtCad_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.UsrAlt_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.DtAlt_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.CodResp_ContServ)
        ' Emp_ContServ sits among the non-key columns here, fifteenth of eighteen, although it is
        ' a key column. Only the DELETE command and LoadByPrimaryKey list the four keys together.
        cmd.Parameters.Append(_RegistroControleServico.Parameters.Emp_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.Anexos_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.TipoOrigem_ContServ)
        cmd.Parameters.Append(_RegistroControleServico.Parameters.Origem_ContServ)

    End Sub


    ''' <summary>
    ''' These four names define the key used by GetWherePrimaryKey for load and delete. Each name
    ''' must match a parameter name in the Parameters class with its "@" prefix removed.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The names come back in alphabetical order, not in CreateParameters order. A new array is
        ' made on each call, so changes a caller makes to the returned array do not reach later
        ' calls.
        Return New String() {"CodServico_ContServ", "Emp_ContServ", "Num_ContServ", "Obra_ContServ"}

    End Function


    ''' <summary>
    ''' Moves the cursor to the zero-based row Index. For example, Index 3 gives three MoveNext
    ''' calls from the first row, landing on the fourth row. An Index of zero or below gives the
    ''' first row. An Index at or beyond RowCount calls MoveNext RowCount - 1 times and leaves
    ''' the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' This case is handled first, so an Index past the end never reaches the positional loop
        ' below.
        If Index >= Me.RowCount Then
            ' Example with RowCount 5 and Index 7: Rewind, then the loop runs for idx 0 to 3, four
            ' MoveNext calls, ending on the fifth and last row. With RowCount 0, any Index of 0 or
            ' more lands here, and the bound 0 To -2 runs no iteration, so only Rewind happens.
            Me.Rewind()

            For idx As Integer = 0 To Me.RowCount - 2

                Me.MoveNext()


            Next

            ' Leaving here keeps the later Rewind and loop from running a second time.
            Exit Sub
        End If

        ' Reached only when Index is below RowCount. For example, Index -3 with 5 rows simply
        ' rewinds to the first row.
        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

        ' Positioning always restarts from the first row, so the number of moves grows with Index
        ' rather than with the distance from the current row.
        Me.Rewind()
        ' For Index 2 the loop runs idx 0 and 1, two MoveNext calls, reaching the third row.
        For idx As Integer = 0 To (Index - 1)


            Me.MoveNext()


        Next


    End Sub


    'JOIN LOGIC
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created once and registered with the query at that moment. Later reads return
    ''' the same proxy, so joins added through it stay attached to the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    'VALIDAÇÕES
    Private Sub ValidaDados(objRegistroControleServicoInfo As RegistroControleServicoInfo)
        ' The Catch rethrows with a bare Throw, which passes on the original exception with its
        ' stack trace. ValidaDadosNotNull is the only check run here.
        Try

            ValidaDadosNotNull(objRegistroControleServicoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(CodServico_ContServ As String, Emp_ContServ As Short, Num_ContServ As Integer, Obra_ContServ As String)

    End Sub

    ''' <summary>
    ''' A Nothing info fails at the first property read with a NullReferenceException, and the Catch
    ''' passes it on unchanged.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objRegistroControleServicoInfo As RegistroControleServicoInfo)
        ' Collects the names of the failing columns, each followed by a comma, so both failures
        ' can be reported in one exception.
        Dim colunasInvalidas As String = ""
        Try

            ' Only the two string key columns can be Nothing here. Num_ContServ and Emp_ContServ
            ' are value types and always carry a value. An empty string passes this check.
            If objRegistroControleServicoInfo.CodServico_ContServ Is Nothing Then
                colunasInvalidas &= "CodServico_ContServ,"
            End If
            If objRegistroControleServicoInfo.Obra_ContServ Is Nothing Then
                colunasInvalidas &= "Obra_ContServ,"
            End If

            ' Example with only Obra_ContServ missing: the list is "Obra_ContServ," and is passed
            ' as the second argument of ExceptionValoresInvalidos.
            If colunasInvalidas <> "" Then
                ' The column list keeps its trailing comma; when both columns are missing it reads
                ' "CodServico_ContServ,Obra_ContServ,".
                Throw New ExceptionValoresInvalidos("", colunasInvalidas)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub



    ''' <summary>
    ''' Fills a row of the loaded recordset from an info, either reusing a loaded row with the same
    ''' key or adding a new one. Validation runs first, so an info missing either string key throws
    ''' before the cursor moves.
    ''' </summary>
    Public Overloads Sub AddNew(objRegistroControleServicoInfo As RegistroControleServicoInfo)
        Try
            ValidaDados(objRegistroControleServicoInfo)

            ' With rows already loaded, an existing row with the same key is reused, and the
            ' assignments below overwrite it in place. A new row is added only when the search
            ' ends at EOF. With an empty recordset a new row is always added.
            If Me.RowCount <> 0 Then
                ' Example: with 3 rows loaded and one holding the info's key, the search leaves
                ' the cursor on that row, EOF is False, and the copies below overwrite it. With 3
                ' rows and no match, the cursor ends at EOF and a fresh row receives the copies.
                Me.FindByPrimaryKey(objRegistroControleServicoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()

            End If

            ' The key columns, Emp_ContServ and TipoOrigem_ContServ are copied as values without a
            ' null check. Every other column copies the null state of the source info, so a null
            ' in the info becomes a null in this row.
            Me.Num_ContServ = objRegistroControleServicoInfo.Num_ContServ
            ' On a row reused after FindByPrimaryKey, these key writes repeat the values the
            ' search was made with.
            Me.CodServico_ContServ = objRegistroControleServicoInfo.CodServico_ContServ
            Me.Obra_ContServ = objRegistroControleServicoInfo.Obra_ContServ
            ' The null test takes the column name from the info's own ColumnNames() while the NULL
            ' is set on this entity, so the two name lists must agree for the NULL to land on the
            ' right column.
            If objRegistroControleServicoInfo.IsColumnNull(objRegistroControleServicoInfo.ColumnNames().LocalRegistro_ContServ) Then
                Me.SetColumnNull(objRegistroControleServicoInfo.ColumnNames().LocalRegistro_ContServ)
            Else
                Me.LocalRegistro_ContServ = objRegistroControleServicoInfo.LocalRegistro_ContServ
            End If
            If objRegistroControleServicoInfo.IsColumnNull(objRegistroControleServicoInfo.ColumnNames().DtAbertura_ContServ) Then
                Me.SetColumnNull(objRegistroControleServicoInfo.ColumnNames().DtAbertura_ContServ)
            Else
                Me.DtAbertura_ContServ = objRegistroControleServicoInfo.DtAbertura_ContServ
            End If
            If objRegistroControleServicoInfo.IsColumnNull(objRegistroControleServicoInfo.ColumnNames().DtFechar_ContServ) Then
                Me.SetColumnNull(objRegistroControleServicoInfo.ColumnNames().DtFechar_ContServ)
            Else
                Me.DtFechar_ContServ = objRegistroControleServicoInfo.DtFechar_ContServ
            End If
            If objRegistroControleServicoInfo.IsColumnNull(objRegistroControleServicoInfo.ColumnNames().Aprovado_ContServ) Then
                Me.SetColumnNull(objRegistroControleServicoInfo.ColumnNames().Aprovado_ContServ)
            Else
                Me.Aprovado_ContServ = objRegistroControleServicoInfo.Aprovado_ContServ
            End If
            If objRegistroControleServicoInfo.IsColumnNull(objRegistroControleServicoInfo.ColumnNames().Responsavel_ContServ) Then
                Me.SetColumnNull(objRegistroControleServicoInfo.ColumnNames().Responsavel_ContServ)
            Else
                Me.Responsavel_ContServ = objRegistroControleServicoInfo.Responsavel_ContServ
            End If
            If objRegistroControleServicoInfo.IsColumnNull(objRegistroControleServicoInfo.ColumnNames().Anotacao_ContServ) Then
                Me.SetColumnNull(objRegistroControleServicoInfo.ColumnNames().Anotacao_ContServ)
            Else
                Me.Anotacao_ContServ = objRegistroControleServicoInfo.Anotacao_ContServ
            End If
            If objRegistroControleServicoInfo.IsColumnNull(objRegistroControleServicoInfo.ColumnNames().UsrCad_ContServ) Then
                Me.SetColumnNull(objRegistroControleServicoInfo.ColumnNames().UsrCad_ContServ)
            Else
                Me.UsrCad_ContServ = objRegistroControleServicoInfo.UsrCad_ContServ
            End If
            If objRegistroControleServicoInfo.IsColumnNull(objRegistroControleServicoInfo.ColumnNames().DtCad_ContServ) Then
                Me.SetColumnNull(objRegistroControleServicoInfo.ColumnNames().DtCad_ContServ)
            Else
                Me.DtCad_ContServ = objRegistroControleServicoInfo.DtCad_ContServ
            End If
            If objRegistroControleServicoInfo.IsColumnNull(objRegistroControleServicoInfo.ColumnNames().UsrAlt_ContServ) Then
                Me.SetColumnNull(objRegistroControleServicoInfo.ColumnNames().UsrAlt_ContServ)
            Else
                Me.UsrAlt_ContServ = objRegistroControleServicoInfo.UsrAlt_ContServ
            End If
            If objRegistroControleServicoInfo.IsColumnNull(objRegistroControleServicoInfo.ColumnNames().DtAlt_ContServ) Then
                Me.SetColumnNull(objRegistroControleServicoInfo.ColumnNames().DtAlt_ContServ)
            Else
                Me.DtAlt_ContServ = objRegistroControleServicoInfo.DtAlt_ContServ
            End If
            If objRegistroControleServicoInfo.IsColumnNull(objRegistroControleServicoInfo.ColumnNames().CodResp_ContServ) Then
                Me.SetColumnNull(objRegistroControleServicoInfo.ColumnNames().CodResp_ContServ)
            Else
                Me.CodResp_ContServ = objRegistroControleServicoInfo.CodResp_ContServ
            End If
            ' Emp_ContServ is a key column and a Short, so it is copied directly, like the other
            ' keys, even though it sits between two null-checked columns in the copy order.
            Me.Emp_ContServ = objRegistroControleServicoInfo.Emp_ContServ
            If objRegistroControleServicoInfo.IsColumnNull(objRegistroControleServicoInfo.ColumnNames().Anexos_ContServ) Then
                Me.SetColumnNull(objRegistroControleServicoInfo.ColumnNames().Anexos_ContServ)
            Else
                Me.Anexos_ContServ = objRegistroControleServicoInfo.Anexos_ContServ
            End If
            Me.TipoOrigem_ContServ = objRegistroControleServicoInfo.TipoOrigem_ContServ
            If objRegistroControleServicoInfo.IsColumnNull(objRegistroControleServicoInfo.ColumnNames().Origem_ContServ) Then
                Me.SetColumnNull(objRegistroControleServicoInfo.ColumnNames().Origem_ContServ)
            Else
                Me.Origem_ContServ = objRegistroControleServicoInfo.Origem_ContServ
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then hands the whole info to the base Insert. This method does not touch the
    ''' loaded recordset itself, unlike Delete, which also removes the loaded row.
    ''' </summary>
    Public Sub Insert(objRegistroControleServicoInfo As RegistroControleServicoInfo)
        Try

            ValidaDados(objRegistroControleServicoInfo)

            ' Validation runs before the base insert, so an info missing CodServico_ContServ or
            ' Obra_ContServ never reaches the database.
            MyBase.Insert(objRegistroControleServicoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Like Insert, this method reads nothing from the loaded recordset and leaves the cursor where
    ''' it is, leaving the work to the base Alter.
    ''' </summary>
    Public Sub Alter(objRegistroControleServicoInfo As RegistroControleServicoInfo)
        Try

            ValidaDados(objRegistroControleServicoInfo)

            ' The same validation as Insert runs before the base update.
            MyBase.Alter(objRegistroControleServicoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub



    ''' <summary>
    ''' Builds an info holding only the four key values and deletes through the info overload. No
    ''' other column is read or needed.
    ''' </summary>
    Public Overloads Sub Delete(CodServico_ContServ As String, Emp_ContServ As Short, Num_ContServ As Integer, Obra_ContServ As String)
        ' Holds the info built from the four key arguments.
        Dim NovoRegistroControleServicoInfo As RegistroControleServicoInfo
        Try

            ValidaDELETE(CodServico_ContServ, Emp_ContServ, Num_ContServ, Obra_ContServ)

            ' A new info leaves every other column in its default state, and only the four keys
            ' are assigned below.
            NovoRegistroControleServicoInfo = New RegistroControleServicoInfo()

            NovoRegistroControleServicoInfo.Num_ContServ = Num_ContServ
            NovoRegistroControleServicoInfo.CodServico_ContServ = CodServico_ContServ
            NovoRegistroControleServicoInfo.Obra_ContServ = Obra_ContServ
            NovoRegistroControleServicoInfo.Emp_ContServ = Emp_ContServ

            ' Resolves to the info overload below, which deletes in the database and then removes
            ' the matching loaded row.
            Me.Delete(NovoRegistroControleServicoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(objRegistroControleServicoInfo As RegistroControleServicoInfo)
        ' The key is passed to the base Delete as an Info, so the database delete relies only on
        ' the key values in the info.
        Dim objRegistroControleServico As New RegistroControleServico()
        ' Typed as Info so that the call below passes the argument as the base Info type.
        Dim myPk As Info

        Try
            ValidaDELETE(objRegistroControleServicoInfo.CodServico_ContServ, objRegistroControleServicoInfo.Emp_ContServ, objRegistroControleServicoInfo.Num_ContServ, objRegistroControleServicoInfo.Obra_ContServ)

            myPk = objRegistroControleServicoInfo

            ' An exception here propagates before the local block runs, so when the database
            ' delete fails, the loaded rows stay as they were.
            MyBase.Delete(myPk)


            ' The database row is already removed at this point. This block also drops the
            ' matching row from the loaded recordset, so the in-memory data agrees with the table.
            ' When nothing is loaded there is nothing to drop.
            If Me.RowCount <> 0 Then
                ' The position and filter are saved before FindByPrimaryKey moves the cursor. They
                ' are restored after the local delete, so callers keep their place in the
                ' recordset.
                Me.ArmazenarPosicaoEFiltro()
                Dim My_objRegistroControleServicoInfo As RegistroControleServicoInfo

                ' A separate info carrying only the key is built for the search, so
                ' FindByPrimaryKey sees the same four values whatever else the caller's info
                ' holds.
                My_objRegistroControleServicoInfo = New RegistroControleServicoInfo()

                My_objRegistroControleServicoInfo.Num_ContServ = objRegistroControleServicoInfo.Num_ContServ
                My_objRegistroControleServicoInfo.CodServico_ContServ = objRegistroControleServicoInfo.CodServico_ContServ
                My_objRegistroControleServicoInfo.Obra_ContServ = objRegistroControleServicoInfo.Obra_ContServ
                My_objRegistroControleServicoInfo.Emp_ContServ = objRegistroControleServicoInfo.Emp_ContServ

                Me.FindByPrimaryKey(My_objRegistroControleServicoInfo)

                ' EOF after the search means the key is not among the loaded rows, and the
                ' recordset is left unchanged.
                If Not Me.DefaultView.EOF Then
                    ' ADO's adAffectCurrent limits the delete to the row under the cursor, which
                    ' is the one FindByPrimaryKey just found.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Accepting only the current row commits the local removal without touching
                    ' pending changes on other rows.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a row was removed, so the saved position and filter are
                ' restored in both cases.
                Me.RestaurarPosicaoFiltro()
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info. The key columns and TipoOrigem_ContServ are read
    ''' directly, and every other column is copied only when it is not NULL, so the info keeps its
    ''' own default for those.
    ''' </summary>
    Public Function GetInfoData() As RegistroControleServicoInfo
        Dim objRegistroControleServicoInfo As RegistroControleServicoInfo

        ' A fresh info on each call, so the caller owns it and later cursor moves do not alter it.
        objRegistroControleServicoInfo = New RegistroControleServicoInfo()

        ' EOF or BOF is true when the recordset has no current row. In that case the returned
        ' info is freshly constructed and holds no values from any row.
        If (Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then

            ' Key values are copied first, in the same order as CreateParameters.
            objRegistroControleServicoInfo.Num_ContServ = Me.Num_ContServ
            objRegistroControleServicoInfo.CodServico_ContServ = Me.CodServico_ContServ
            objRegistroControleServicoInfo.Obra_ContServ = Me.Obra_ContServ
            If Not Me.IsColumnNull(ColumnNames.LocalRegistro_ContServ) Then
                objRegistroControleServicoInfo.LocalRegistro_ContServ = Me.LocalRegistro_ContServ
            End If
            If Not Me.IsColumnNull(ColumnNames.DtAbertura_ContServ) Then
                objRegistroControleServicoInfo.DtAbertura_ContServ = Me.DtAbertura_ContServ
            End If
            If Not Me.IsColumnNull(ColumnNames.DtFechar_ContServ) Then
                objRegistroControleServicoInfo.DtFechar_ContServ = Me.DtFechar_ContServ
            End If
            If Not Me.IsColumnNull(ColumnNames.Aprovado_ContServ) Then
                objRegistroControleServicoInfo.Aprovado_ContServ = Me.Aprovado_ContServ
            End If
            If Not Me.IsColumnNull(ColumnNames.Responsavel_ContServ) Then
                objRegistroControleServicoInfo.Responsavel_ContServ = Me.Responsavel_ContServ
            End If
            If Not Me.IsColumnNull(ColumnNames.Anotacao_ContServ) Then
                objRegistroControleServicoInfo.Anotacao_ContServ = Me.Anotacao_ContServ
            End If
            If Not Me.IsColumnNull(ColumnNames.UsrCad_ContServ) Then
                objRegistroControleServicoInfo.UsrCad_ContServ = Me.UsrCad_ContServ
            End If
            If Not Me.IsColumnNull(ColumnNames.DtCad_ContServ) Then
                objRegistroControleServicoInfo.DtCad_ContServ = Me.DtCad_ContServ
            End If
            If Not Me.IsColumnNull(ColumnNames.UsrAlt_ContServ) Then
                objRegistroControleServicoInfo.UsrAlt_ContServ = Me.UsrAlt_ContServ
            End If
            If Not Me.IsColumnNull(ColumnNames.DtAlt_ContServ) Then
                objRegistroControleServicoInfo.DtAlt_ContServ = Me.DtAlt_ContServ
            End If
            If Not Me.IsColumnNull(ColumnNames.CodResp_ContServ) Then
                objRegistroControleServicoInfo.CodResp_ContServ = Me.CodResp_ContServ
            End If
            ' Emp_ContServ is read without a null test, like the other key columns.
            objRegistroControleServicoInfo.Emp_ContServ = Me.Emp_ContServ
            If Not Me.IsColumnNull(ColumnNames.Anexos_ContServ) Then
                objRegistroControleServicoInfo.Anexos_ContServ = Me.Anexos_ContServ
            End If
            ' TipoOrigem_ContServ is read without a null test, matching AddNew(info), so both
            ' directions of copying treat this column the same way.
            objRegistroControleServicoInfo.TipoOrigem_ContServ = Me.TipoOrigem_ContServ
            If Not Me.IsColumnNull(ColumnNames.Origem_ContServ) Then
                objRegistroControleServicoInfo.Origem_ContServ = Me.Origem_ContServ
            End If

        End If
        ' Returned in both cases. When no row is current, the caller receives the blank info
        ' rather than Nothing.
        Return objRegistroControleServicoInfo
    End Function


    ''' <summary>
    ''' Hidden from COM. COM callers get column names through ColumnNamesCOM, and these parameter
    ''' factories serve the command builders and the where, aggregate and join helpers.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters


        ''' <summary>
        ''' Each getter calls the factory on every access, so this class caches no parameter and
        ''' every use gets its own instance. Size 0 is passed for fixed-size types. VarChar sizes
        ''' give the maximum text length.
        ''' </summary>
        Public Shared ReadOnly Property Num_ContServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ContServ", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodServico_ContServ As UAUADODB.Parameter
            Get
                ' A size of 10 here, and 5 for Obra_ContServ, bound the key strings that
                ' LoadByPrimaryKey and Delete can pass.
                Return UAUADODBUtil.CriaADODBAParameter("@CodServico_ContServ", SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' VarChar of size 5 for the second string key.
        ''' </summary>
        Public Shared ReadOnly Property Obra_ContServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_ContServ", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property LocalRegistro_ContServ As UAUADODB.Parameter
            Get
                ' VarChar of size 255, shared with Responsavel_ContServ.
                Return UAUADODBUtil.CriaADODBAParameter("@LocalRegistro_ContServ", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property DtAbertura_ContServ As UAUADODB.Parameter
            Get
                ' DateTime with size 0. All four date columns use this same form.
                Return UAUADODBUtil.CriaADODBAParameter("@DtAbertura_ContServ", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtFechar_ContServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtFechar_ContServ", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Aprovado_ContServ As UAUADODB.Parameter
            Get
                ' TinyInt for a Byte column, as also used for Anexos_ContServ and
                ' TipoOrigem_ContServ.
                Return UAUADODBUtil.CriaADODBAParameter("@Aprovado_ContServ", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Responsavel_ContServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Responsavel_ContServ", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property Anotacao_ContServ As UAUADODB.Parameter
            Get
                ' Text is given a size of 2147483647, which is Int32.MaxValue.
                Return UAUADODBUtil.CriaADODBAParameter("@Anotacao_ContServ", SqlDbType.Text, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ContServ As UAUADODB.Parameter
            Get
                ' VarChar of size 8, the same as UsrAlt_ContServ.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ContServ", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DtCad_ContServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtCad_ContServ", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_ContServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ContServ", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DtAlt_ContServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtAlt_ContServ", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodResp_ContServ As UAUADODB.Parameter
            Get
                ' Int, the only Int column besides the key Num_ContServ.
                Return UAUADODBUtil.CriaADODBAParameter("@CodResp_ContServ", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Emp_ContServ As UAUADODB.Parameter
            Get
                ' SmallInt for the Short key column. This is the parameter used by
                ' LoadByPrimaryKey, the DELETE command and the where helper for that column.
                Return UAUADODBUtil.CriaADODBAParameter("@Emp_ContServ", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_ContServ As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ContServ", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoOrigem_ContServ As UAUADODB.Parameter
            Get
                ' TinyInt for the Byte column that AddNew(info) and GetInfoData copy without a
                ' null check.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoOrigem_ContServ", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Origem_ContServ As UAUADODB.Parameter
            Get
                ' VarChar of size 100, the only text column of that size.
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_ContServ", SqlDbType.VarChar, 100)
            End Get
        End Property


    End Class

    ''' <summary>
    ''' These constants are the column names used by the accessors, the null checks and the where,
    ''' aggregate and join helpers. Each must match its Parameters name with the "@" removed.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' Public Const values are compiled into the code that uses them, so a renamed column needs
        ''' every referencing project rebuilt as well as this one. The INSERT builds its column
        ''' names from the Parameters names, so a constant here must agree with the parameter name
        ''' for the accessors and the INSERT to address the same column.
        ''' </summary>
        Public Const Num_ContServ As String = "Num_ContServ"
        Public Const CodServico_ContServ As String = "CodServico_ContServ"
        Public Const Obra_ContServ As String = "Obra_ContServ"
        Public Const LocalRegistro_ContServ As String = "LocalRegistro_ContServ"
        Public Const DtAbertura_ContServ As String = "DtAbertura_ContServ"
        Public Const DtFechar_ContServ As String = "DtFechar_ContServ"
        Public Const Aprovado_ContServ As String = "Aprovado_ContServ"
        Public Const Responsavel_ContServ As String = "Responsavel_ContServ"
        Public Const Anotacao_ContServ As String = "Anotacao_ContServ"
        Public Const UsrCad_ContServ As String = "UsrCad_ContServ"
        Public Const DtCad_ContServ As String = "DtCad_ContServ"
        Public Const UsrAlt_ContServ As String = "UsrAlt_ContServ"
        Public Const DtAlt_ContServ As String = "DtAlt_ContServ"
        Public Const CodResp_ContServ As String = "CodResp_ContServ"
        Public Const Emp_ContServ As String = "Emp_ContServ"
        Public Const Anexos_ContServ As String = "Anexos_ContServ"
        Public Const TipoOrigem_ContServ As String = "TipoOrigem_ContServ"
        Public Const Origem_ContServ As String = "Origem_ContServ"


    End Class

    ''' <summary>
    ''' Every property returns the matching constant from ColumnNames, so the two lists must change
    ''' together.
    ''' </summary>
    <ComClass()>
    Public Class RegistroControleServicoColumnNames

        ''' <summary>
        ''' Each getter returns the constant from ColumnNames. The ComClass attribute on this class
        ''' exposes it to COM clients, while ColumnNames itself stays hidden.
        ''' </summary>
        Public ReadOnly Property Num_ContServ As String
            Get
                Return ColumnNames.Num_ContServ
            End Get
        End Property


        Public ReadOnly Property CodServico_ContServ As String
            Get
                Return ColumnNames.CodServico_ContServ
            End Get
        End Property


        Public ReadOnly Property Obra_ContServ As String
            Get
                Return ColumnNames.Obra_ContServ
            End Get
        End Property


        Public ReadOnly Property LocalRegistro_ContServ As String
            Get
                Return ColumnNames.LocalRegistro_ContServ
            End Get
        End Property


        Public ReadOnly Property DtAbertura_ContServ As String
            Get
                Return ColumnNames.DtAbertura_ContServ
            End Get
        End Property


        Public ReadOnly Property DtFechar_ContServ As String
            Get
                Return ColumnNames.DtFechar_ContServ
            End Get
        End Property


        Public ReadOnly Property Aprovado_ContServ As String
            Get
                Return ColumnNames.Aprovado_ContServ
            End Get
        End Property


        Public ReadOnly Property Responsavel_ContServ As String
            Get
                Return ColumnNames.Responsavel_ContServ
            End Get
        End Property


        Public ReadOnly Property Anotacao_ContServ As String
            Get
                Return ColumnNames.Anotacao_ContServ
            End Get
        End Property


        Public ReadOnly Property UsrCad_ContServ As String
            Get
                Return ColumnNames.UsrCad_ContServ
            End Get
        End Property


        Public ReadOnly Property DtCad_ContServ As String
            Get
                Return ColumnNames.DtCad_ContServ
            End Get
        End Property


        Public ReadOnly Property UsrAlt_ContServ As String
            Get
                Return ColumnNames.UsrAlt_ContServ
            End Get
        End Property


        Public ReadOnly Property DtAlt_ContServ As String
            Get
                Return ColumnNames.DtAlt_ContServ
            End Get
        End Property


        Public ReadOnly Property CodResp_ContServ As String
            Get
                Return ColumnNames.CodResp_ContServ
            End Get
        End Property


        Public ReadOnly Property Emp_ContServ As String
            Get
                Return ColumnNames.Emp_ContServ
            End Get
        End Property


        Public ReadOnly Property Anexos_ContServ As String
            Get
                Return ColumnNames.Anexos_ContServ
            End Get
        End Property


        Public ReadOnly Property TipoOrigem_ContServ As String
            Get
                Return ColumnNames.TipoOrigem_ContServ
            End Get
        End Property


        ''' <summary>
        ''' Last property, matching the last ColumnNames constant. A column added to the table needs
        ''' an entry in ColumnNames, Parameters, MyFields, CreateParameters and here.
        ''' </summary>
        Public ReadOnly Property Origem_ContServ As String
            Get
                Return ColumnNames.Origem_ContServ
            End Get
        End Property


    End Class


    ''' <summary>
    ''' Private, so only this entity's accessors reach these slots, and each auto-property starts
    ''' out as Nothing.
    ''' </summary>
    Private Class MyFields
        Public Property Num_ContServ As UAUADODB.Field
        Public Property CodServico_ContServ As UAUADODB.Field
        Public Property Obra_ContServ As UAUADODB.Field
        Public Property LocalRegistro_ContServ As UAUADODB.Field
        Public Property DtAbertura_ContServ As UAUADODB.Field
        Public Property DtFechar_ContServ As UAUADODB.Field
        Public Property Aprovado_ContServ As UAUADODB.Field
        Public Property Responsavel_ContServ As UAUADODB.Field
        Public Property Anotacao_ContServ As UAUADODB.Field
        Public Property UsrCad_ContServ As UAUADODB.Field
        Public Property DtCad_ContServ As UAUADODB.Field
        Public Property UsrAlt_ContServ As UAUADODB.Field
        Public Property DtAlt_ContServ As UAUADODB.Field
        Public Property CodResp_ContServ As UAUADODB.Field
        Public Property Emp_ContServ As UAUADODB.Field
        Public Property Anexos_ContServ As UAUADODB.Field
        Public Property TipoOrigem_ContServ As UAUADODB.Field
        Public Property Origem_ContServ As UAUADODB.Field

    End Class

    <ComVisible(False)>
    Public Class WhereClause
        ''' <summary>
        ''' Receives the entity as a BusinessEntity and uses only its Query and QuerySource. The
        ''' nested tear-off reads the private _entity field directly, which a nested class is
        ''' allowed to do.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per clause. Each property access on the tear-off itself
        ''' adds a new where parameter to the query, so going through it twice adds two conditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Created lazily, so there is one tear-off per clause, shared by all 18 cached
                ' properties below.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Declared Friend, so other code in the assembly can reach the tear-off. WhereClauseReset
        ''' leaves it in place and only clears the per-column caches.
        ''' </summary>
        Friend _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Clears every cached parameter and flushes the query's where list. Without both steps,
        ''' the next property access would return a parameter the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_ContServ_W = Nothing
            _CodServico_ContServ_W = Nothing
            _Obra_ContServ_W = Nothing
            _LocalRegistro_ContServ_W = Nothing
            _DtAbertura_ContServ_W = Nothing
            _DtFechar_ContServ_W = Nothing
            _Aprovado_ContServ_W = Nothing
            _Responsavel_ContServ_W = Nothing
            _Anotacao_ContServ_W = Nothing
            _UsrCad_ContServ_W = Nothing
            _DtCad_ContServ_W = Nothing
            _UsrAlt_ContServ_W = Nothing
            _DtAlt_ContServ_W = Nothing
            _CodResp_ContServ_W = Nothing
            _Emp_ContServ_W = Nothing
            _Anexos_ContServ_W = Nothing
            _TipoOrigem_ContServ_W = Nothing
            _Origem_ContServ_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Cache for the Num_ContServ condition. Nothing means no condition has been registered
        ''' through this property since the clause was created or last reset.
        ''' </summary>
        Private _Num_ContServ_W As WhereParameter = Nothing
        ''' <summary>
        ''' The first access adds an Equal condition on this column to the query and keeps it. Later
        ''' accesses return the same parameter, so reading this property repeatedly adds only one
        ''' condition.
        ''' </summary>
        Public ReadOnly Property Num_ContServ() As WhereParameter
            Get
                If _Num_ContServ_W Is Nothing Then
                    _Num_ContServ_W = TearOff.Num_ContServ
                End If
                Return _Num_ContServ_W
            End Get
        End Property

        Private _CodServico_ContServ_W As WhereParameter = Nothing
        ''' <summary>
        ''' Example: reading Where.CodServico_ContServ twice registers one condition and returns it
        ''' both times, while reading Where.TearOff.CodServico_ContServ twice registers two separate
        ''' conditions on the same column.
        ''' </summary>
        Public ReadOnly Property CodServico_ContServ() As WhereParameter
            Get
                If _CodServico_ContServ_W Is Nothing Then
                    _CodServico_ContServ_W = TearOff.CodServico_ContServ
                End If
                Return _CodServico_ContServ_W
            End Get
        End Property

        Private _Obra_ContServ_W As WhereParameter = Nothing
        ''' <summary>
        ''' Condition on the five-character string key. Its fresh parameter is VarChar of size 5, so
        ''' a compared value is bounded the same way as in LoadByPrimaryKey.
        ''' </summary>
        Public ReadOnly Property Obra_ContServ() As WhereParameter
            Get
                If _Obra_ContServ_W Is Nothing Then
                    _Obra_ContServ_W = TearOff.Obra_ContServ
                End If
                Return _Obra_ContServ_W
            End Get
        End Property

        Private _LocalRegistro_ContServ_W As WhereParameter = Nothing
        Public ReadOnly Property LocalRegistro_ContServ() As WhereParameter
            Get
                If _LocalRegistro_ContServ_W Is Nothing Then
                    _LocalRegistro_ContServ_W = TearOff.LocalRegistro_ContServ
                End If
                Return _LocalRegistro_ContServ_W
            End Get
        End Property

        Private _DtAbertura_ContServ_W As WhereParameter = Nothing
        Public ReadOnly Property DtAbertura_ContServ() As WhereParameter
            Get
                If _DtAbertura_ContServ_W Is Nothing Then
                    _DtAbertura_ContServ_W = TearOff.DtAbertura_ContServ
                End If
                Return _DtAbertura_ContServ_W
            End Get
        End Property

        Private _DtFechar_ContServ_W As WhereParameter = Nothing
        Public ReadOnly Property DtFechar_ContServ() As WhereParameter
            Get
                If _DtFechar_ContServ_W Is Nothing Then
                    _DtFechar_ContServ_W = TearOff.DtFechar_ContServ
                End If
                Return _DtFechar_ContServ_W
            End Get
        End Property

        Private _Aprovado_ContServ_W As WhereParameter = Nothing
        ''' <summary>
        ''' Condition on a Byte column. The parameter is TinyInt, so the value compared must lie
        ''' between 0 and 255.
        ''' </summary>
        Public ReadOnly Property Aprovado_ContServ() As WhereParameter
            Get
                If _Aprovado_ContServ_W Is Nothing Then
                    _Aprovado_ContServ_W = TearOff.Aprovado_ContServ
                End If
                Return _Aprovado_ContServ_W
            End Get
        End Property

        Private _Responsavel_ContServ_W As WhereParameter = Nothing
        Public ReadOnly Property Responsavel_ContServ() As WhereParameter
            Get
                If _Responsavel_ContServ_W Is Nothing Then
                    _Responsavel_ContServ_W = TearOff.Responsavel_ContServ
                End If
                Return _Responsavel_ContServ_W
            End Get
        End Property

        Private _Anotacao_ContServ_W As WhereParameter = Nothing
        ''' <summary>
        ''' Condition on the Text column, using the same Equal starting operand as every other
        ''' column in this clause.
        ''' </summary>
        Public ReadOnly Property Anotacao_ContServ() As WhereParameter
            Get
                If _Anotacao_ContServ_W Is Nothing Then
                    _Anotacao_ContServ_W = TearOff.Anotacao_ContServ
                End If
                Return _Anotacao_ContServ_W
            End Get
        End Property

        Private _UsrCad_ContServ_W As WhereParameter = Nothing
        Public ReadOnly Property UsrCad_ContServ() As WhereParameter
            Get
                If _UsrCad_ContServ_W Is Nothing Then
                    _UsrCad_ContServ_W = TearOff.UsrCad_ContServ
                End If
                Return _UsrCad_ContServ_W
            End Get
        End Property

        Private _DtCad_ContServ_W As WhereParameter = Nothing
        Public ReadOnly Property DtCad_ContServ() As WhereParameter
            Get
                If _DtCad_ContServ_W Is Nothing Then
                    _DtCad_ContServ_W = TearOff.DtCad_ContServ
                End If
                Return _DtCad_ContServ_W
            End Get
        End Property

        Private _UsrAlt_ContServ_W As WhereParameter = Nothing
        Public ReadOnly Property UsrAlt_ContServ() As WhereParameter
            Get
                If _UsrAlt_ContServ_W Is Nothing Then
                    _UsrAlt_ContServ_W = TearOff.UsrAlt_ContServ
                End If
                Return _UsrAlt_ContServ_W
            End Get
        End Property

        Private _DtAlt_ContServ_W As WhereParameter = Nothing
        Public ReadOnly Property DtAlt_ContServ() As WhereParameter
            Get
                If _DtAlt_ContServ_W Is Nothing Then
                    _DtAlt_ContServ_W = TearOff.DtAlt_ContServ
                End If
                Return _DtAlt_ContServ_W
            End Get
        End Property

        Private _CodResp_ContServ_W As WhereParameter = Nothing
        Public ReadOnly Property CodResp_ContServ() As WhereParameter
            Get
                If _CodResp_ContServ_W Is Nothing Then
                    _CodResp_ContServ_W = TearOff.CodResp_ContServ
                End If
                Return _CodResp_ContServ_W
            End Get
        End Property

        Private _Emp_ContServ_W As WhereParameter = Nothing
        ''' <summary>
        ''' Condition on the Short key column. The fresh parameter is SmallInt, so a value set on it
        ''' must fit -32768 to 32767.
        ''' </summary>
        Public ReadOnly Property Emp_ContServ() As WhereParameter
            Get
                If _Emp_ContServ_W Is Nothing Then
                    _Emp_ContServ_W = TearOff.Emp_ContServ
                End If
                Return _Emp_ContServ_W
            End Get
        End Property

        Private _Anexos_ContServ_W As WhereParameter = Nothing
        Public ReadOnly Property Anexos_ContServ() As WhereParameter
            Get
                If _Anexos_ContServ_W Is Nothing Then
                    _Anexos_ContServ_W = TearOff.Anexos_ContServ
                End If
                Return _Anexos_ContServ_W
            End Get
        End Property

        Private _TipoOrigem_ContServ_W As WhereParameter = Nothing
        Public ReadOnly Property TipoOrigem_ContServ() As WhereParameter
            Get
                If _TipoOrigem_ContServ_W Is Nothing Then
                    _TipoOrigem_ContServ_W = TearOff.TipoOrigem_ContServ
                End If
                Return _TipoOrigem_ContServ_W
            End Get
        End Property

        Private _Origem_ContServ_W As WhereParameter = Nothing
        ''' <summary>
        ''' Last cached condition. After WhereClauseReset, the next read registers a new condition
        ''' for this column instead of returning the old one.
        ''' </summary>
        Public ReadOnly Property Origem_ContServ() As WhereParameter
            Get
                If _Origem_ContServ_W Is Nothing Then
                    _Origem_ContServ_W = TearOff.Origem_ContServ
                End If
                Return _Origem_ContServ_W
            End Get
        End Property

        ''' <summary>
        ''' The entity whose Query receives every condition, set once in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off keeps its clause so that it can reach the entity's Query and
            ''' QuerySource.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_ContServ() As WhereParameter
                Get
                    ' Each read builds a new WhereParameter with a fresh Parameter from the
                    ' factory. Equal is the starting operand for all 18 columns.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ContServ, Parameters.Num_ContServ, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading this property adds
                    ' the condition to the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodServico_ContServ() As WhereParameter
                Get
                    ' The entity's QuerySource is passed as the table, so each condition is tied
                    ' to this entity's table even when joins bring in others.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodServico_ContServ, Parameters.CodServico_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ContServ() As WhereParameter
                Get
                    ' Uses the VarChar 5 parameter, so conditions on this key share the size that
                    ' LoadByPrimaryKey and the DELETE use.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ContServ, Parameters.Obra_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LocalRegistro_ContServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.LocalRegistro_ContServ, Parameters.LocalRegistro_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAbertura_ContServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAbertura_ContServ, Parameters.DtAbertura_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtFechar_ContServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtFechar_ContServ, Parameters.DtFechar_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Aprovado_ContServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Aprovado_ContServ, Parameters.Aprovado_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Responsavel_ContServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Responsavel_ContServ, Parameters.Responsavel_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anotacao_ContServ() As WhereParameter
                Get
                    ' Uses the Text parameter with its Int32.MaxValue size, the only where
                    ' condition built on that type.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anotacao_ContServ, Parameters.Anotacao_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ContServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ContServ, Parameters.UsrCad_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtCad_ContServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCad_ContServ, Parameters.DtCad_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ContServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ContServ, Parameters.UsrAlt_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlt_ContServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlt_ContServ, Parameters.DtAlt_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodResp_ContServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodResp_ContServ, Parameters.CodResp_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Emp_ContServ() As WhereParameter
                Get
                    ' Uses the SmallInt parameter of the Short key column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_ContServ, Parameters.Emp_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_ContServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_ContServ, Parameters.Anexos_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOrigem_ContServ() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoOrigem_ContServ, Parameters.TipoOrigem_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_ContServ() As WhereParameter
                Get
                    ' Last tear-off property. Like the rest, it both registers and returns, so the
                    ' caller gets the very object the query now holds.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_ContServ, Parameters.Origem_ContServ, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Private back reference to the owning clause.
            ''' </summary>
            Private _clause As WhereClause
        End Class

    End Class

    <ComVisible(False)>
    Public Class AggregateClause
        ''' <summary>
        ''' Same structure as WhereClause: the entity's Query receives the aggregates, and the
        ''' clause caches one per column.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per clause, created on first read and shared by every cached property.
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
        ''' Declared Friend, and not cleared by AggregateClauseReset.
        ''' </summary>
        Friend _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Clears every cached aggregate and flushes the query's list, so the next property access
        ''' registers a new aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_ContServ_W = Nothing
            _CodServico_ContServ_W = Nothing
            _Obra_ContServ_W = Nothing
            _LocalRegistro_ContServ_W = Nothing
            _DtAbertura_ContServ_W = Nothing
            _DtFechar_ContServ_W = Nothing
            _Aprovado_ContServ_W = Nothing
            _Responsavel_ContServ_W = Nothing
            _Anotacao_ContServ_W = Nothing
            _UsrCad_ContServ_W = Nothing
            _DtCad_ContServ_W = Nothing
            _UsrAlt_ContServ_W = Nothing
            _DtAlt_ContServ_W = Nothing
            _CodResp_ContServ_W = Nothing
            _Emp_ContServ_W = Nothing
            _Anexos_ContServ_W = Nothing
            _TipoOrigem_ContServ_W = Nothing
            _Origem_ContServ_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Cache for the Num_ContServ aggregate, cleared only by AggregateClauseReset.
        ''' </summary>
        Private _Num_ContServ_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The first access registers an aggregate for this column and keeps it. Later accesses
        ''' return the same one without adding another.
        ''' </summary>
        Public ReadOnly Property Num_ContServ() As AggregateParameter
            Get
                If _Num_ContServ_W Is Nothing Then
                    _Num_ContServ_W = TearOff.Num_ContServ
                End If
                Return _Num_ContServ_W
            End Get
        End Property

        Private _CodServico_ContServ_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Example: reading Aggregate.CodServico_ContServ three times adds one aggregate, while
        ''' reading Aggregate.TearOff.CodServico_ContServ three times adds three.
        ''' </summary>
        Public ReadOnly Property CodServico_ContServ() As AggregateParameter
            Get
                If _CodServico_ContServ_W Is Nothing Then
                    _CodServico_ContServ_W = TearOff.CodServico_ContServ
                End If
                Return _CodServico_ContServ_W
            End Get
        End Property

        Private _Obra_ContServ_W As AggregateParameter = Nothing
        Public ReadOnly Property Obra_ContServ() As AggregateParameter
            Get
                If _Obra_ContServ_W Is Nothing Then
                    _Obra_ContServ_W = TearOff.Obra_ContServ
                End If
                Return _Obra_ContServ_W
            End Get
        End Property

        Private _LocalRegistro_ContServ_W As AggregateParameter = Nothing
        Public ReadOnly Property LocalRegistro_ContServ() As AggregateParameter
            Get
                If _LocalRegistro_ContServ_W Is Nothing Then
                    _LocalRegistro_ContServ_W = TearOff.LocalRegistro_ContServ
                End If
                Return _LocalRegistro_ContServ_W
            End Get
        End Property

        Private _DtAbertura_ContServ_W As AggregateParameter = Nothing
        Public ReadOnly Property DtAbertura_ContServ() As AggregateParameter
            Get
                If _DtAbertura_ContServ_W Is Nothing Then
                    _DtAbertura_ContServ_W = TearOff.DtAbertura_ContServ
                End If
                Return _DtAbertura_ContServ_W
            End Get
        End Property

        Private _DtFechar_ContServ_W As AggregateParameter = Nothing
        Public ReadOnly Property DtFechar_ContServ() As AggregateParameter
            Get
                If _DtFechar_ContServ_W Is Nothing Then
                    _DtFechar_ContServ_W = TearOff.DtFechar_ContServ
                End If
                Return _DtFechar_ContServ_W
            End Get
        End Property

        Private _Aprovado_ContServ_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Aggregate over a Byte column. Its parameter is TinyInt, the same as for the where
        ''' condition on this column.
        ''' </summary>
        Public ReadOnly Property Aprovado_ContServ() As AggregateParameter
            Get
                If _Aprovado_ContServ_W Is Nothing Then
                    _Aprovado_ContServ_W = TearOff.Aprovado_ContServ
                End If
                Return _Aprovado_ContServ_W
            End Get
        End Property

        Private _Responsavel_ContServ_W As AggregateParameter = Nothing
        Public ReadOnly Property Responsavel_ContServ() As AggregateParameter
            Get
                If _Responsavel_ContServ_W Is Nothing Then
                    _Responsavel_ContServ_W = TearOff.Responsavel_ContServ
                End If
                Return _Responsavel_ContServ_W
            End Get
        End Property

        Private _Anotacao_ContServ_W As AggregateParameter = Nothing
        Public ReadOnly Property Anotacao_ContServ() As AggregateParameter
            Get
                If _Anotacao_ContServ_W Is Nothing Then
                    _Anotacao_ContServ_W = TearOff.Anotacao_ContServ
                End If
                Return _Anotacao_ContServ_W
            End Get
        End Property

        Private _UsrCad_ContServ_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_ContServ() As AggregateParameter
            Get
                If _UsrCad_ContServ_W Is Nothing Then
                    _UsrCad_ContServ_W = TearOff.UsrCad_ContServ
                End If
                Return _UsrCad_ContServ_W
            End Get
        End Property

        Private _DtCad_ContServ_W As AggregateParameter = Nothing
        Public ReadOnly Property DtCad_ContServ() As AggregateParameter
            Get
                If _DtCad_ContServ_W Is Nothing Then
                    _DtCad_ContServ_W = TearOff.DtCad_ContServ
                End If
                Return _DtCad_ContServ_W
            End Get
        End Property

        Private _UsrAlt_ContServ_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrAlt_ContServ() As AggregateParameter
            Get
                If _UsrAlt_ContServ_W Is Nothing Then
                    _UsrAlt_ContServ_W = TearOff.UsrAlt_ContServ
                End If
                Return _UsrAlt_ContServ_W
            End Get
        End Property

        Private _DtAlt_ContServ_W As AggregateParameter = Nothing
        Public ReadOnly Property DtAlt_ContServ() As AggregateParameter
            Get
                If _DtAlt_ContServ_W Is Nothing Then
                    _DtAlt_ContServ_W = TearOff.DtAlt_ContServ
                End If
                Return _DtAlt_ContServ_W
            End Get
        End Property

        Private _CodResp_ContServ_W As AggregateParameter = Nothing
        Public ReadOnly Property CodResp_ContServ() As AggregateParameter
            Get
                If _CodResp_ContServ_W Is Nothing Then
                    _CodResp_ContServ_W = TearOff.CodResp_ContServ
                End If
                Return _CodResp_ContServ_W
            End Get
        End Property

        Private _Emp_ContServ_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Aggregate over the Short key column, built with the SmallInt parameter.
        ''' </summary>
        Public ReadOnly Property Emp_ContServ() As AggregateParameter
            Get
                If _Emp_ContServ_W Is Nothing Then
                    _Emp_ContServ_W = TearOff.Emp_ContServ
                End If
                Return _Emp_ContServ_W
            End Get
        End Property

        Private _Anexos_ContServ_W As AggregateParameter = Nothing
        Public ReadOnly Property Anexos_ContServ() As AggregateParameter
            Get
                If _Anexos_ContServ_W Is Nothing Then
                    _Anexos_ContServ_W = TearOff.Anexos_ContServ
                End If
                Return _Anexos_ContServ_W
            End Get
        End Property

        Private _TipoOrigem_ContServ_W As AggregateParameter = Nothing
        Public ReadOnly Property TipoOrigem_ContServ() As AggregateParameter
            Get
                If _TipoOrigem_ContServ_W Is Nothing Then
                    _TipoOrigem_ContServ_W = TearOff.TipoOrigem_ContServ
                End If
                Return _TipoOrigem_ContServ_W
            End Get
        End Property

        Private _Origem_ContServ_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Last cached aggregate. Once it is set, only AggregateClauseReset makes the next read
        ''' register a new one.
        ''' </summary>
        Public ReadOnly Property Origem_ContServ() As AggregateParameter
            Get
                If _Origem_ContServ_W Is Nothing Then
                    _Origem_ContServ_W = TearOff.Origem_ContServ
                End If
                Return _Origem_ContServ_W
            End Get
        End Property

        ''' <summary>
        ''' The entity whose Query collects the aggregates.
        ''' </summary>
        Private _entity As BusinessEntity
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_ContServ() As AggregateParameter
                Get
                    ' An AggregateParameter takes only the column name and a fresh Parameter, with
                    ' no operand, and AddAggregateParameter takes no table name, unlike the where
                    ' tear-off.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ContServ, Parameters.Num_ContServ)
                    ' Registration happens inside the getter, so each read of a tear-off property
                    ' adds another aggregate to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodServico_ContServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodServico_ContServ, Parameters.CodServico_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ContServ() As AggregateParameter
                Get
                    ' Built with the VarChar 5 parameter of the string key.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ContServ, Parameters.Obra_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LocalRegistro_ContServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LocalRegistro_ContServ, Parameters.LocalRegistro_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAbertura_ContServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAbertura_ContServ, Parameters.DtAbertura_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtFechar_ContServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtFechar_ContServ, Parameters.DtFechar_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Aprovado_ContServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Aprovado_ContServ, Parameters.Aprovado_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Responsavel_ContServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Responsavel_ContServ, Parameters.Responsavel_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anotacao_ContServ() As AggregateParameter
                Get
                    ' Built with the Text parameter, so any aggregate applied here works on that
                    ' type.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anotacao_ContServ, Parameters.Anotacao_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ContServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ContServ, Parameters.UsrCad_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtCad_ContServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCad_ContServ, Parameters.DtCad_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ContServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ContServ, Parameters.UsrAlt_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlt_ContServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlt_ContServ, Parameters.DtAlt_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodResp_ContServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodResp_ContServ, Parameters.CodResp_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Emp_ContServ() As AggregateParameter
                Get
                    ' Built with the SmallInt parameter of the Short key.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emp_ContServ, Parameters.Emp_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_ContServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_ContServ, Parameters.Anexos_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOrigem_ContServ() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoOrigem_ContServ, Parameters.TipoOrigem_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_ContServ() As AggregateParameter
                Get
                    ' Last aggregate tear-off. Each read adds a new aggregate and returns it.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_ContServ, Parameters.Origem_ContServ)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

    End Class

    <ComVisible(False)>
    Public Class JoinClause
        ''' <summary>
        ''' Wraps a JoinParameter held in the JoinsProxy list. The clause adds result columns and
        ''' conditions to it and caches one condition per column.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The tear-off works on the JoinParameter itself, not on this clause, so its
                ' duplicate check sees conditions added through any clause that wraps the same
                ' join.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result, passing the name through unchanged.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Empties the list of result columns kept on the shared JoinParameter.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removing all conditions also sets the cached per-column conditions of this clause
        ''' back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clears the conditions on the shared JoinParameter, so other wrappers of the same
            ' join lose them too.
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_ContServ_J = Nothing
            Me._CodServico_ContServ_J = Nothing
            Me._Obra_ContServ_J = Nothing
            Me._LocalRegistro_ContServ_J = Nothing
            Me._DtAbertura_ContServ_J = Nothing
            Me._DtFechar_ContServ_J = Nothing
            Me._Aprovado_ContServ_J = Nothing
            Me._Responsavel_ContServ_J = Nothing
            Me._Anotacao_ContServ_J = Nothing
            Me._UsrCad_ContServ_J = Nothing
            Me._DtCad_ContServ_J = Nothing
            Me._UsrAlt_ContServ_J = Nothing
            Me._DtAlt_ContServ_J = Nothing
            Me._CodResp_ContServ_J = Nothing
            Me._Emp_ContServ_J = Nothing
            Me._Anexos_ContServ_J = Nothing
            Me._TipoOrigem_ContServ_J = Nothing
            Me._Origem_ContServ_J = Nothing
        End Sub


        ''' <summary>
        ''' Returns the condition for the given column, adding one only if the join has none under
        ''' that name. The optional Operand defaults to Equal and is used only when a new condition
        ''' is created; for an existing condition it is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String

            ' Example: with no FromJoinClause and parameter @Obra_ContServ the key is
            ' Obra_ContServ, and with a FromJoinClause whose JoinedAlias is S it is
            ' [S].[Obra_ContServ].
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Conditions are keyed by that column text, so a second call with the same column
            ' returns the existing condition instead of adding a duplicate.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                Return Me._joinparameter.JoinConditions(ColumnName)
            End If

            Dim join As New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)

            Me._joinparameter.AddJoinCondition(join)

            Return join
        End Function



        Public ReadOnly Property Num_ContServ As JoinCondition
            Get
                If Me._Num_ContServ_J Is Nothing Then
                    Me._Num_ContServ_J = Me.TearOff.Num_ContServ
                End If
                Return Me._Num_ContServ_J
            End Get
        End Property

        Private _Num_ContServ_J As JoinCondition = Nothing

        ''' <summary>
        ''' Same lazy pattern. The first read on any wrapper either finds or creates the
        ''' CodServico_ContServ condition on the shared join.
        ''' </summary>
        Public ReadOnly Property CodServico_ContServ As JoinCondition
            Get
                If Me._CodServico_ContServ_J Is Nothing Then
                    Me._CodServico_ContServ_J = Me.TearOff.CodServico_ContServ
                End If
                Return Me._CodServico_ContServ_J
            End Get
        End Property

        Private _CodServico_ContServ_J As JoinCondition = Nothing

        ''' <summary>
        ''' Condition on the five-character string key, looked up under the plain column name.
        ''' </summary>
        Public ReadOnly Property Obra_ContServ As JoinCondition
            Get
                If Me._Obra_ContServ_J Is Nothing Then
                    Me._Obra_ContServ_J = Me.TearOff.Obra_ContServ
                End If
                Return Me._Obra_ContServ_J
            End Get
        End Property

        Private _Obra_ContServ_J As JoinCondition = Nothing

        Public ReadOnly Property LocalRegistro_ContServ As JoinCondition
            Get
                If Me._LocalRegistro_ContServ_J Is Nothing Then
                    Me._LocalRegistro_ContServ_J = Me.TearOff.LocalRegistro_ContServ
                End If
                Return Me._LocalRegistro_ContServ_J
            End Get
        End Property

        Private _LocalRegistro_ContServ_J As JoinCondition = Nothing

        Public ReadOnly Property DtAbertura_ContServ As JoinCondition
            Get
                If Me._DtAbertura_ContServ_J Is Nothing Then
                    Me._DtAbertura_ContServ_J = Me.TearOff.DtAbertura_ContServ
                End If
                Return Me._DtAbertura_ContServ_J
            End Get
        End Property

        Private _DtAbertura_ContServ_J As JoinCondition = Nothing

        Public ReadOnly Property DtFechar_ContServ As JoinCondition
            Get
                If Me._DtFechar_ContServ_J Is Nothing Then
                    Me._DtFechar_ContServ_J = Me.TearOff.DtFechar_ContServ
                End If
                Return Me._DtFechar_ContServ_J
            End Get
        End Property

        Private _DtFechar_ContServ_J As JoinCondition = Nothing

        Public ReadOnly Property Aprovado_ContServ As JoinCondition
            Get
                If Me._Aprovado_ContServ_J Is Nothing Then
                    Me._Aprovado_ContServ_J = Me.TearOff.Aprovado_ContServ
                End If
                Return Me._Aprovado_ContServ_J
            End Get
        End Property

        Private _Aprovado_ContServ_J As JoinCondition = Nothing

        Public ReadOnly Property Responsavel_ContServ As JoinCondition
            Get
                If Me._Responsavel_ContServ_J Is Nothing Then
                    Me._Responsavel_ContServ_J = Me.TearOff.Responsavel_ContServ
                End If
                Return Me._Responsavel_ContServ_J
            End Get
        End Property

        Private _Responsavel_ContServ_J As JoinCondition = Nothing

        ''' <summary>
        ''' Condition on the Text column, cached like the others for the life of this wrapper.
        ''' </summary>
        Public ReadOnly Property Anotacao_ContServ As JoinCondition
            Get
                If Me._Anotacao_ContServ_J Is Nothing Then
                    Me._Anotacao_ContServ_J = Me.TearOff.Anotacao_ContServ
                End If
                Return Me._Anotacao_ContServ_J
            End Get
        End Property

        Private _Anotacao_ContServ_J As JoinCondition = Nothing

        Public ReadOnly Property UsrCad_ContServ As JoinCondition
            Get
                If Me._UsrCad_ContServ_J Is Nothing Then
                    Me._UsrCad_ContServ_J = Me.TearOff.UsrCad_ContServ
                End If
                Return Me._UsrCad_ContServ_J
            End Get
        End Property

        Private _UsrCad_ContServ_J As JoinCondition = Nothing

        Public ReadOnly Property DtCad_ContServ As JoinCondition
            Get
                If Me._DtCad_ContServ_J Is Nothing Then
                    Me._DtCad_ContServ_J = Me.TearOff.DtCad_ContServ
                End If
                Return Me._DtCad_ContServ_J
            End Get
        End Property

        Private _DtCad_ContServ_J As JoinCondition = Nothing

        Public ReadOnly Property UsrAlt_ContServ As JoinCondition
            Get
                If Me._UsrAlt_ContServ_J Is Nothing Then
                    Me._UsrAlt_ContServ_J = Me.TearOff.UsrAlt_ContServ
                End If
                Return Me._UsrAlt_ContServ_J
            End Get
        End Property

        Private _UsrAlt_ContServ_J As JoinCondition = Nothing

        Public ReadOnly Property DtAlt_ContServ As JoinCondition
            Get
                If Me._DtAlt_ContServ_J Is Nothing Then
                    Me._DtAlt_ContServ_J = Me.TearOff.DtAlt_ContServ
                End If
                Return Me._DtAlt_ContServ_J
            End Get
        End Property

        Private _DtAlt_ContServ_J As JoinCondition = Nothing

        Public ReadOnly Property CodResp_ContServ As JoinCondition
            Get
                If Me._CodResp_ContServ_J Is Nothing Then
                    Me._CodResp_ContServ_J = Me.TearOff.CodResp_ContServ
                End If
                Return Me._CodResp_ContServ_J
            End Get
        End Property

        Private _CodResp_ContServ_J As JoinCondition = Nothing

        ''' <summary>
        ''' Condition on the Short key column, cached for the life of this wrapper.
        ''' </summary>
        Public ReadOnly Property Emp_ContServ As JoinCondition
            Get
                If Me._Emp_ContServ_J Is Nothing Then
                    Me._Emp_ContServ_J = Me.TearOff.Emp_ContServ
                End If
                Return Me._Emp_ContServ_J
            End Get
        End Property

        Private _Emp_ContServ_J As JoinCondition = Nothing

        Public ReadOnly Property Anexos_ContServ As JoinCondition
            Get
                If Me._Anexos_ContServ_J Is Nothing Then
                    Me._Anexos_ContServ_J = Me.TearOff.Anexos_ContServ
                End If
                Return Me._Anexos_ContServ_J
            End Get
        End Property

        Private _Anexos_ContServ_J As JoinCondition = Nothing

        Public ReadOnly Property TipoOrigem_ContServ As JoinCondition
            Get
                If Me._TipoOrigem_ContServ_J Is Nothing Then
                    Me._TipoOrigem_ContServ_J = Me.TearOff.TipoOrigem_ContServ
                End If
                Return Me._TipoOrigem_ContServ_J
            End Get
        End Property

        Private _TipoOrigem_ContServ_J As JoinCondition = Nothing

        ''' <summary>
        ''' Last cached join condition. ClearJoinConditions resets this cache along with the other
        ''' seventeen.
        ''' </summary>
        Public ReadOnly Property Origem_ContServ As JoinCondition
            Get
                If Me._Origem_ContServ_J Is Nothing Then
                    Me._Origem_ContServ_J = Me.TearOff.Origem_ContServ
                End If
                Return Me._Origem_ContServ_J
            End Get
        End Property

        Private _Origem_ContServ_J As JoinCondition = Nothing



        ''' <summary>
        ''' The join this clause wraps, holding the condition dictionary and the result columns.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Created by TearOff on first read. ClearJoinConditions does not reset it.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Takes the JoinParameter directly, so it does not depend on any particular JoinClause
            ''' wrapper.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ContServ As JoinCondition
                Get

                    ' The lookup by column name makes repeated reads, even through a new
                    ' JoinClause wrapper, return the condition already added for this column.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.Num_ContServ)
                    End If

                    ' Conditions made here are tied to the RegistroControleServico table, unlike
                    ' those from AddJoinCondition, which pass no table.
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_ContServ, Parameters.Num_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property CodServico_ContServ As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodServico_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.CodServico_ContServ)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.CodServico_ContServ, Parameters.CodServico_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property Obra_ContServ As JoinCondition
                Get

                    ' Example: if a condition is already stored under Obra_ContServ, for instance
                    ' one added through AddJoinCondition with no FromJoinClause, it is returned
                    ' and no table-tied condition is made.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.Obra_ContServ)
                    End If

                    ' Built with the VarChar 5 parameter and the Equal operand, tied to the
                    ' RegistroControleServico table.
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Obra_ContServ, Parameters.Obra_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property LocalRegistro_ContServ As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.LocalRegistro_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.LocalRegistro_ContServ)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.LocalRegistro_ContServ, Parameters.LocalRegistro_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property DtAbertura_ContServ As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtAbertura_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.DtAbertura_ContServ)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DtAbertura_ContServ, Parameters.DtAbertura_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property DtFechar_ContServ As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtFechar_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.DtFechar_ContServ)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DtFechar_ContServ, Parameters.DtFechar_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property Aprovado_ContServ As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Aprovado_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.Aprovado_ContServ)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Aprovado_ContServ, Parameters.Aprovado_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property Responsavel_ContServ As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Responsavel_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.Responsavel_ContServ)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Responsavel_ContServ, Parameters.Responsavel_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property Anotacao_ContServ As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anotacao_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.Anotacao_ContServ)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Anotacao_ContServ, Parameters.Anotacao_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property UsrCad_ContServ As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.UsrCad_ContServ)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_ContServ, Parameters.UsrCad_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property DtCad_ContServ As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtCad_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.DtCad_ContServ)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DtCad_ContServ, Parameters.DtCad_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property UsrAlt_ContServ As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.UsrAlt_ContServ)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrAlt_ContServ, Parameters.UsrAlt_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property DtAlt_ContServ As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtAlt_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.DtAlt_ContServ)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DtAlt_ContServ, Parameters.DtAlt_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property CodResp_ContServ As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodResp_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.CodResp_ContServ)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.CodResp_ContServ, Parameters.CodResp_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property Emp_ContServ As JoinCondition
                Get

                    ' A condition stored under Emp_ContServ by either route is returned as it
                    ' stands, keeping whatever operand it was created with.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Emp_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.Emp_ContServ)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Emp_ContServ, Parameters.Emp_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property Anexos_ContServ As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.Anexos_ContServ)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Anexos_ContServ, Parameters.Anexos_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property TipoOrigem_ContServ As JoinCondition
                Get

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoOrigem_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.TipoOrigem_ContServ)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoOrigem_ContServ, Parameters.TipoOrigem_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property

            Public ReadOnly Property Origem_ContServ As JoinCondition
                Get

                    ' Same lookup for the last column. A condition keyed with an alias prefix,
                    ' such as [S].[Origem_ContServ], is a different key and is not found here.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Origem_ContServ) Then
                        Return Me._clause.JoinConditions(ColumnNames.Origem_ContServ)
                    End If

                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Origem_ContServ, Parameters.Origem_ContServ, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleServico")
                    Me._clause.AddJoinCondition(where)
                    Return where

                End Get

            End Property



            ''' <summary>
            ''' The join parameter whose condition dictionary every getter checks and adds to.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

    End Class

    ''' <summary>
    ''' A ListJoinsParameter, registered with the entity's Query by the Joins property. Its indexer
    ''' gives typed JoinClause access by alias.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Each lookup wraps the stored join parameter in a new JoinClause, so the per-column
        ''' caches of a clause last only as long as that wrapper. An alias that is not present
        ''' yields Nothing rather than an error.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so a missing alias returns Nothing instead of
                ' reaching the base indexer.
                If Me.Contains(JoinedAlias) Then
                    ' A new JoinClause on each lookup, so two lookups of the same alias give two
                    ' wrappers over one JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

End Class
