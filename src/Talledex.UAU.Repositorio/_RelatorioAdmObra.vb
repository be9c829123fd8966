' Maps one database table onto a typed entity built on SqlClientEntity, reading and writing the
' current row's columns through the base GetField and typed Get/Set helpers. MyFields holds one
' Field slot per column. Nested classes supply the column names, fresh ADO parameters, and where,
' aggregate and join builders that register conditions with the base Query. Where, Aggregate and
' Joins are each created on first read and kept for the entity's lifetime. The insert, update and
' delete commands are all built from the same per-column parameters around a three-column key. The
' info-object methods validate required fields first; AddNew and Delete also keep the loaded
' recordset in step, and GetInfoData copies the current row back out.
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB
'<summary>
'This class is the base class for RelatorioAdmObra
'</summary>
Public MustInherit Class _RelatorioAdmObra
    Inherits SqlClientEntity

    ''' <summary>
    ''' One per entity. Each typed property passes the matching member, together with the column
    ''' name, to the base GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region " Constructor "

	''' <summary>
	''' VB runs the base parameterless constructor before this body, so during that call QuerySource
	''' still holds whatever the base gave it. LoadAll, LoadByPrimaryKey, the where tear-offs and
	''' the three command builders read QuerySource at the time they run. A subclass that assigns
	''' another name after construction therefore changes the table all of them use, while the join
	''' tear-offs keep their literal table name.
	''' </summary>
	Public Sub New() 
		' Table name used by every statement built here and by the where conditions. The join
		' tear-offs use the literal "RelatorioAdmObra", which equals this value.
		Me.QuerySource = "RelatorioAdmObra"
	End Sub

#End Region

#Region " Overrides "

    ''' <summary>
    ''' Adds nothing to the base behaviour. AddNew(info) calls MyBase.AddNew directly, so neither
    ''' this override nor one placed in a further subclass runs on that path. It runs only for
    ''' callers that invoke the parameterless AddNew on the entity.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
                End Sub

#End Region

#Region " LoadAll Methods "

	''' <summary>
	''' Reads the whole table with no filter and no parameters.
	''' </summary>
	Public Function LoadAll() As Boolean

        ' The table name is concatenated here without brackets, while LoadByPrimaryKey,
        ' GetInsertCommand and GetDeleteCommand wrap it in square brackets; for the fixed name set
        ' in the constructor both forms name the same table. With Nothing for the parameters and
        ' adCmdText, ADO receives the plain SELECT as command text with nothing to bind. The
        ' Boolean from LoadFromSql is returned as it is.
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), Nothing, CommandTypeEnum.adCmdText)
    End Function
#End Region

#Region " LoadByPrimaryKey Methods "

	''' <summary>
	''' Loads the row that matches all three key values. Obra_RelAdmObr is bound to a parameter of
	''' size 5.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_RelAdmObr As Short, ByVal Num_RelAdmObr As Int32, ByVal Obra_RelAdmObr As String) As Boolean

		' A ListDictionary keeps its entries in insertion order, so anything enumerating it meets
		' the parameters in the order they are added below. Each key is a Parameter object and
		' each value is the argument to bind to it, so a value always stays paired with its own
		' parameter whatever the order.
		Dim parameters1 As ListDictionary = New ListDictionary()
		Dim param1 As String = ""
		' Every read of a Parameters property returns a new object, so the three keys are distinct
		' references. ListDictionary.Add, which throws on a duplicate key, therefore cannot fail
		' here. Reading the same property twice would still give two different keys rather than a
		' collision.
		parameters1.Add(_RelatorioAdmObra.Parameters.Empresa_RelAdmObr, Empresa_RelAdmObr)
		parameters1.Add(_RelatorioAdmObra.Parameters.Obra_RelAdmObr, Obra_RelAdmObr)
		' The add order Empresa, Obra, Num matches GetDeleteCommand and CreateParameters.
		' GetPrimaryKeyFields and this method's own arguments run Empresa, Num, Obra instead.
		' Reordering these three lines changes only the order in which the parameters are listed,
		' not which value goes with which parameter, since each value is stored against its own
		' Parameter key.
		parameters1.Add(_RelatorioAdmObra.Parameters.Num_RelAdmObr, Num_RelAdmObr)

		' The text built from the parameter list comes first, ahead of the SELECT. The WHERE part
		' is appended after it.
		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters1)

        ' Brackets turn the table name into "[RelatorioAdmObra]". This text follows whatever
        ' CriaDeclaracaoParametros produced, so the parameter text always comes first. The space
        ' after WHERE keeps the key condition appended next apart from the keyword.
        strSql = strSql + ("SELECT * FROM [" + Me.QuerySource + "] WHERE ")

		' The key condition comes from the base class. The values travel in parameters1, which
		' goes to LoadFromSql together with the text.
		param1 = MyBase.GetWherePrimaryKey()
		strSql += param1

        ' adCmdText tells ADO that strSql is SQL text, not a table name or a stored procedure
        ' name. The Boolean from LoadFromSql is passed straight back, and no check is made here on
        ' how many rows came back for the key.
        Return MyBase.LoadFromSql(strSql, parameters1, CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region " Column Properties "

    ''' <summary>
    ''' A Static local in an instance function is kept per instance, so each entity creates its
    ''' names object once and reuses it.
    ''' </summary>
    Public Function ColumnNamesCOM() As RelatorioAdmObraColumnNames
        Static oColumnNamesCOM As RelatorioAdmObraColumnNames
        ' Creation is deferred to the first call. RelatorioAdmObraColumnNames has no fields, and
        ' each of its properties returns a constant. One instance can therefore serve every caller
        ' of this entity, and nothing in it can differ between calls.
        If oColumnNamesCOM Is Nothing Then
            oColumnNamesCOM = New RelatorioAdmObraColumnNames()
        End If
        Return oColumnNamesCOM
    End Function

    ''' <summary>
    ''' The three key columns, Empresa, Obra and Num, are read and written through the same helpers
    ''' as every other column. Setting one on a loaded row changes that row's key values in memory,
    ''' and GetInfoData then copies the new values, not the ones the row was loaded with.
    ''' </summary>
    Public Overridable Property Empresa_RelAdmObr() As Short
        Get
            ' The typed getters return plain values. Use the s_ property or IsColumnNull to tell a
            ' null column apart. The name string must stay equal to the ColumnNames constant.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_RelAdmObr, "Empresa_RelAdmObr"))
        End Get
        Set(ByVal Value As Short)
            ' Every setter writes to the row under the cursor, so the last Rewind, MoveNext, Item
            ' or FindByPrimaryKey decides which row changes. AddNew(info) relies on this: it
            ' positions the cursor on a found or new row first and then assigns each column
            ' through these setters.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_RelAdmObr, "Empresa_RelAdmObr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The matching parameter is a VarChar of size 5, and the property sets no limit of its own on
    ''' the length stored. Obra is one of the three key columns. ValidaDadosNotNull counts it as
    ''' missing only when it is Nothing, so an empty key value passes that check.
    ''' </summary>
    Public Overridable Property Obra_RelAdmObr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_RelAdmObr, "Obra_RelAdmObr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_RelAdmObr, "Obra_RelAdmObr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Num is the Int32 member of the three-part key, bound as SqlDbType.Int with size 0. It is the
    ''' second argument of LoadByPrimaryKey and of Delete(Short, Int32, String), yet it is added
    ''' third to the parameter list and appended third by CreateParameters.
    ''' </summary>
    Public Overridable Property Num_RelAdmObr() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_RelAdmObr, "Num_RelAdmObr"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_RelAdmObr, "Num_RelAdmObr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Descricao is one of the six columns ValidaDadosNotNull requires. Its parameter is a VarChar
    ''' of size 150, and this property stores whatever string it is given without checking that
    ''' length.
    ''' </summary>
    Public Overridable Property Descricao_RelAdmObr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_RelAdmObr, "Descricao_RelAdmObr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_RelAdmObr, "Descricao_RelAdmObr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Like the other typed date getters, this one has no way to report NULL as a DateTime. A null
    ''' column comes back as whatever GetDateTime returns for it. s_DataInicio_RelAdmObr returns
    ''' String.Empty for a null column, and IsColumnNull answers the question directly.
    ''' </summary>
    Public Overridable Property DataInicio_RelAdmObr() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_RelAdmObr, "DataInicio_RelAdmObr"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_RelAdmObr, "DataInicio_RelAdmObr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataTermino is required by ValidaDadosNotNull in the same way as DataInicio. An info object
    ''' whose member still holds the default DateTime is rejected before AddNew, Insert or Alter
    ''' touch the entity.
    ''' </summary>
    Public Overridable Property DataTermino_RelAdmObr() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_RelAdmObr, "DataTermino_RelAdmObr"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_RelAdmObr, "DataTermino_RelAdmObr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' UsrAlt is text bound with a parameter size of 8. ValidaDadosNotNull requires it, whereas
    ''' UsrAprov, with the same size, may be null and has its null state copied by AddNew(info).
    ''' </summary>
    Public Overridable Property UsrAlt_RelAdmObr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_RelAdmObr, "UsrAlt_RelAdmObr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_RelAdmObr, "UsrAlt_RelAdmObr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataAlt is the third required date, and like DataInicio and DataTermino it is copied by
    ''' AddNew(info) without a null check. A default DateTime never reaches it through AddNew(info),
    ''' Insert or Alter, because ValidaDadosNotNull stops that first.
    ''' </summary>
    Public Overridable Property DataAlt_RelAdmObr() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_RelAdmObr, "DataAlt_RelAdmObr"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_RelAdmObr, "DataAlt_RelAdmObr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte maps to a TinyInt parameter, with a range of 0 to 255.
    ''' </summary>
    Public Overridable Property Anexos_RelAdmObr() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_RelAdmObr, "Anexos_RelAdmObr"))
        End Get
        Set(ByVal Value As Byte)
            ' Anexos is one of four columns whose null state AddNew(info) copies from the info
            ' object. When the info column is null, this setter is skipped and SetColumnNull is
            ' called instead, so a null is never turned into zero on that path.
            MyBase.SetByte(MyBase.GetField(fields.Anexos_RelAdmObr, "Anexos_RelAdmObr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short maps to a SmallInt parameter, with a range of -32768 to 32767.
    ''' </summary>
    Public Overridable Property EmpFaturar_RelAdmObr() As Short
        Get
            ' EmpFaturar has the same Short type and SmallInt parameter as Empresa but is not part
            ' of the key. It is not checked by ValidaDadosNotNull, so zero passes through
            ' unchanged.
            Return MyBase.GetShort(MyBase.GetField(fields.EmpFaturar_RelAdmObr, "EmpFaturar_RelAdmObr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpFaturar_RelAdmObr, "EmpFaturar_RelAdmObr"), Value)
        End Set
    End Property

    Public Overridable Property Aprovado_RelAdmObr() As Boolean
        Get
            ' Aprovado, TipoCaucaoTxAdm and TipoTxAdm are the three Boolean columns, each bound as
            ' Bit. AddNew(info) and GetInfoData check none of them for null, so each is copied as
            ' a plain True or False in both directions.
            Return MyBase.GetBoolean(MyBase.GetField(fields.Aprovado_RelAdmObr, "Aprovado_RelAdmObr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Aprovado_RelAdmObr, "Aprovado_RelAdmObr"), Value)
        End Set
    End Property

    Public Overridable Property TipoCaucaoTxAdm_RelAdmObr() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.TipoCaucaoTxAdm_RelAdmObr, "TipoCaucaoTxAdm_RelAdmObr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.TipoCaucaoTxAdm_RelAdmObr, "TipoCaucaoTxAdm_RelAdmObr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataAprov is the only date column that may be null. AddNew(info) copies its null state from
    ''' the info object, and GetInfoData leaves the info member at its default when the column is
    ''' null.
    ''' </summary>
    Public Overridable Property DataAprov_RelAdmObr() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprov_RelAdmObr, "DataAprov_RelAdmObr"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAprov_RelAdmObr, "DataAprov_RelAdmObr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' UsrAprov has the same VarChar size of 8 as UsrAlt but is optional. AddNew(info) and
    ''' GetInfoData both treat its null state separately from its value.
    ''' </summary>
    Public Overridable Property UsrAprov_RelAdmObr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_RelAdmObr, "UsrAprov_RelAdmObr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAprov_RelAdmObr, "UsrAprov_RelAdmObr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' CaucaoTxAdm, ImpostosTxAdm and PorcTxAdm are the three Double columns. Their parameters are
    ''' built with an ADO DataTypeEnum rather than a SqlDbType. None of them is checked by
    ''' ValidaDadosNotNull or for null in AddNew(info), so zero and any other value are copied as
    ''' given.
    ''' </summary>
    Public Overridable Property CaucaoTxAdm_RelAdmObr() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.CaucaoTxAdm_RelAdmObr, "CaucaoTxAdm_RelAdmObr"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.CaucaoTxAdm_RelAdmObr, "CaucaoTxAdm_RelAdmObr"), Value)
        End Set
    End Property

    Public Overridable Property ImpostosTxAdm_RelAdmObr() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ImpostosTxAdm_RelAdmObr, "ImpostosTxAdm_RelAdmObr"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ImpostosTxAdm_RelAdmObr, "ImpostosTxAdm_RelAdmObr"), Value)
        End Set
    End Property

    Public Overridable Property PorcTxAdm_RelAdmObr() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcTxAdm_RelAdmObr, "PorcTxAdm_RelAdmObr"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcTxAdm_RelAdmObr, "PorcTxAdm_RelAdmObr"), Value)
        End Set
    End Property

    Public Overridable Property TipoTxAdm_RelAdmObr() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.TipoTxAdm_RelAdmObr, "TipoTxAdm_RelAdmObr"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.TipoTxAdm_RelAdmObr, "TipoTxAdm_RelAdmObr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NotaExplicativa is the widest text column, with a parameter size of 2000. It is the fourth
    ''' column whose null state AddNew(info) and GetInfoData carry over instead of copying a value.
    ''' </summary>
    Public Overridable Property NotaExplicativa_RelAdmObr() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NotaExplicativa_RelAdmObr, "NotaExplicativa_RelAdmObr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NotaExplicativa_RelAdmObr, "NotaExplicativa_RelAdmObr"), Value)
        End Set
    End Property

#End Region

#Region " String Properties "

    ''' <summary>
    ''' The s_ properties map NULL and text both ways. A NULL column reads as String.Empty, and an
    ''' empty value writes NULL. Any other text is converted and stored through the typed property.
    ''' </summary>
    Public Overridable Property s_Empresa_RelAdmObr() As String
        Get
            ' The null test uses the literal column name, while the read below passes both the
            ' Field slot and the same literal to GetField. The two strings must stay equal, and
            ' equal to the ColumnNames constant, for the test and the read to concern one column.
            If MyBase.IsColumnNull("Empresa_RelAdmObr") Then
                Return String.Empty
            Else
                ' GetShortAsString is reached only for a non-null column, so it never has to
                ' format a NULL. Reading this property on a null column and writing the result
                ' straight back sets the column to NULL again, since the empty result takes the
                ' SetColumnNull branch.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_RelAdmObr, "Empresa_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            ' The VB = operator on strings treats Nothing as equal to String.Empty, so both
            ' Nothing and "" set the column to NULL.
            If String.Empty = Value Then
                ' SetColumnNull receives only the column name. In this branch the row is reached
                ' by name through the base, and in the other branch through the typed property and
                ' its Field slot, so both routes must point at the same column.
                MyBase.SetColumnNull("Empresa_RelAdmObr")
            Else
                ' Non-empty text is converted by SetShortAsString and then passes through the
                ' typed setter. It lands in the same field that Empresa_RelAdmObr reads.
                Me.Empresa_RelAdmObr = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("Obra_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_RelAdmObr, "Obra_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            ' For string columns, an empty string cannot be stored through the s_ property. It
            ' becomes NULL and reads back as "".
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_RelAdmObr")
            Else
                ' SetStringAsString is applied even though the target is already a string. Any
                ' conversion it makes is shared by all five s_ string properties: Obra, Descricao,
                ' UsrAlt, UsrAprov and NotaExplicativa.
                Me.Obra_RelAdmObr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Num_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("Num_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_RelAdmObr, "Num_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_RelAdmObr")
            Else
                ' If SetIntegerAsString throws on text it cannot convert, the typed setter is
                ' never called and the column keeps its previous value. The exception reaches the
                ' caller of this property unchanged, since nothing here catches it.
                Me.Num_RelAdmObr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("Descricao_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_RelAdmObr, "Descricao_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Descricao_RelAdmObr")
            Else
                Me.Descricao_RelAdmObr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataInicio_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("DataInicio_RelAdmObr") Then
                Return String.Empty
            Else
                ' GetDateTimeAsString turns the date into text and SetDateTimeAsString parses text
                ' back. A value read here and written back therefore keeps only what that text
                ' form carries.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_RelAdmObr, "DataInicio_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataInicio_RelAdmObr")
            Else
                ' DataTermino, DataAlt and DataAprov below follow the same pattern. Each date
                ' column can become NULL in two ways: through this s_ setter given "", or through
                ' SetColumnNull directly.
                Me.DataInicio_RelAdmObr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataTermino_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("DataTermino_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_RelAdmObr, "DataTermino_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataTermino_RelAdmObr")
            Else
                Me.DataTermino_RelAdmObr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("UsrAlt_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_RelAdmObr, "UsrAlt_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_RelAdmObr")
            Else
                Me.UsrAlt_RelAdmObr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("DataAlt_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_RelAdmObr, "DataAlt_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_RelAdmObr")
            Else
                Me.DataAlt_RelAdmObr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("Anexos_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_RelAdmObr, "Anexos_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Anexos_RelAdmObr")
            Else
                ' The value is already a Byte before the typed setter sees it, so how text outside
                ' 0 to 255 is handled is decided inside SetByteAsString, not here.
                Me.Anexos_RelAdmObr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpFaturar_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("EmpFaturar_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpFaturar_RelAdmObr, "EmpFaturar_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EmpFaturar_RelAdmObr")
            Else
                Me.EmpFaturar_RelAdmObr = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Aprovado_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("Aprovado_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Aprovado_RelAdmObr, "Aprovado_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Aprovado_RelAdmObr")
            Else
                ' The three Bit columns all use SetBooleanAsString and GetBooleanAsString, so
                ' their accepted text and their text output are the same.
                Me.Aprovado_RelAdmObr = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoCaucaoTxAdm_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("TipoCaucaoTxAdm_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoCaucaoTxAdm_RelAdmObr, "TipoCaucaoTxAdm_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoCaucaoTxAdm_RelAdmObr")
            Else
                Me.TipoCaucaoTxAdm_RelAdmObr = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAprov_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("DataAprov_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAprov_RelAdmObr, "DataAprov_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAprov_RelAdmObr")
            Else
                Me.DataAprov_RelAdmObr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAprov_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("UsrAprov_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAprov_RelAdmObr, "UsrAprov_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAprov_RelAdmObr")
            Else
                Me.UsrAprov_RelAdmObr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CaucaoTxAdm_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("CaucaoTxAdm_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.CaucaoTxAdm_RelAdmObr, "CaucaoTxAdm_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CaucaoTxAdm_RelAdmObr")
            Else
                ' The three Double columns share SetDoubleAsString and GetDoubleAsString, so their
                ' text form on input and output is the same.
                Me.CaucaoTxAdm_RelAdmObr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ImpostosTxAdm_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("ImpostosTxAdm_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ImpostosTxAdm_RelAdmObr, "ImpostosTxAdm_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ImpostosTxAdm_RelAdmObr")
            Else
                Me.ImpostosTxAdm_RelAdmObr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcTxAdm_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("PorcTxAdm_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcTxAdm_RelAdmObr, "PorcTxAdm_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PorcTxAdm_RelAdmObr")
            Else
                Me.PorcTxAdm_RelAdmObr = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoTxAdm_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("TipoTxAdm_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoTxAdm_RelAdmObr, "TipoTxAdm_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoTxAdm_RelAdmObr")
            Else
                Me.TipoTxAdm_RelAdmObr = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NotaExplicativa_RelAdmObr() As String
        Get
            If MyBase.IsColumnNull("NotaExplicativa_RelAdmObr") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.NotaExplicativa_RelAdmObr, "NotaExplicativa_RelAdmObr"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NotaExplicativa_RelAdmObr")
            Else
                ' Every column in ColumnNames has an s_ property. A new column needs a typed
                ' property, an s_ property, a MyFields slot, a Parameters entry, a ColumnNames
                ' constant and a CreateParameters line. It also needs where, aggregate and join
                ' members if it is to be filtered, aggregated or joined on.
                Me.NotaExplicativa_RelAdmObr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region " ColumnNames "

    ''' <summary>
    ''' COM-visible view of the column names. Each property returns the matching ColumnNames
    ''' constant, so the two cannot disagree.
    ''' </summary>
    <ComClass()>
    Public Class RelatorioAdmObraColumnNames

        ''' <summary>
        ''' COM clients cannot read the Const members of ColumnNames, so this class exposes the same
        ''' names as instance properties. ColumnNamesCOM hands out the instance, and every property
        ''' here is read-only.
        ''' </summary>
        Public ReadOnly Property Empresa_RelAdmObr() As String
		    Get
                    Return ColumnNames.Empresa_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property Obra_RelAdmObr() As String
		    Get
                    Return ColumnNames.Obra_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property Num_RelAdmObr() As String
		    Get
                    Return ColumnNames.Num_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property Descricao_RelAdmObr() As String
		    Get
                    Return ColumnNames.Descricao_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property DataInicio_RelAdmObr() As String
		    Get
                    Return ColumnNames.DataInicio_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property DataTermino_RelAdmObr() As String
		    Get
                    Return ColumnNames.DataTermino_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property UsrAlt_RelAdmObr() As String
		    Get
                    Return ColumnNames.UsrAlt_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property DataAlt_RelAdmObr() As String
		    Get
                    Return ColumnNames.DataAlt_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property Anexos_RelAdmObr() As String
		    Get
                    Return ColumnNames.Anexos_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property EmpFaturar_RelAdmObr() As String
		    Get
                    Return ColumnNames.EmpFaturar_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property Aprovado_RelAdmObr() As String
		    Get
                    Return ColumnNames.Aprovado_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property TipoCaucaoTxAdm_RelAdmObr() As String
		    Get
                    Return ColumnNames.TipoCaucaoTxAdm_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property DataAprov_RelAdmObr() As String
		    Get
                    Return ColumnNames.DataAprov_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property UsrAprov_RelAdmObr() As String
		    Get
                    Return ColumnNames.UsrAprov_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property CaucaoTxAdm_RelAdmObr() As String
		    Get
                    Return ColumnNames.CaucaoTxAdm_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property ImpostosTxAdm_RelAdmObr() As String
		    Get
                    Return ColumnNames.ImpostosTxAdm_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property PorcTxAdm_RelAdmObr() As String
		    Get
                    Return ColumnNames.PorcTxAdm_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property TipoTxAdm_RelAdmObr() As String
		    Get
                    Return ColumnNames.TipoTxAdm_RelAdmObr
                End Get
		End Property
		Public ReadOnly Property NotaExplicativa_RelAdmObr() As String
		    Get
                    Return ColumnNames.NotaExplicativa_RelAdmObr
                End Get
		End Property

	End Class


    ''' <summary>
    ''' Each constant equals the column name in the table. These values key the where, aggregate and
    ''' join conditions and form the key list in GetPrimaryKeyFields, so changing one changes the
    ''' SQL built from it.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
			''' <summary>
			''' A Const is copied into each calling assembly at compile time. A changed value
			''' therefore reaches code in another assembly only after that code is rebuilt.
			''' </summary>
			Public Const Empresa_RelAdmObr As String = "Empresa_RelAdmObr"
			''' <summary>
			''' Empresa, Obra and Num form the key. GetPrimaryKeyFields returns exactly these three
			''' constants, in the order Empresa, Num, Obra.
			''' </summary>
			Public Const Obra_RelAdmObr As String = "Obra_RelAdmObr"
			Public Const Num_RelAdmObr As String = "Num_RelAdmObr"
			Public Const Descricao_RelAdmObr As String = "Descricao_RelAdmObr"
			Public Const DataInicio_RelAdmObr As String = "DataInicio_RelAdmObr"
			Public Const DataTermino_RelAdmObr As String = "DataTermino_RelAdmObr"
			Public Const UsrAlt_RelAdmObr As String = "UsrAlt_RelAdmObr"
			Public Const DataAlt_RelAdmObr As String = "DataAlt_RelAdmObr"
			Public Const Anexos_RelAdmObr As String = "Anexos_RelAdmObr"
			Public Const EmpFaturar_RelAdmObr As String = "EmpFaturar_RelAdmObr"
			Public Const Aprovado_RelAdmObr As String = "Aprovado_RelAdmObr"
			Public Const TipoCaucaoTxAdm_RelAdmObr As String = "TipoCaucaoTxAdm_RelAdmObr"
			Public Const DataAprov_RelAdmObr As String = "DataAprov_RelAdmObr"
			Public Const UsrAprov_RelAdmObr As String = "UsrAprov_RelAdmObr"
			Public Const CaucaoTxAdm_RelAdmObr As String = "CaucaoTxAdm_RelAdmObr"
			Public Const ImpostosTxAdm_RelAdmObr As String = "ImpostosTxAdm_RelAdmObr"
			Public Const PorcTxAdm_RelAdmObr As String = "PorcTxAdm_RelAdmObr"
			Public Const TipoTxAdm_RelAdmObr As String = "TipoTxAdm_RelAdmObr"
			''' <summary>
			''' There are 19 constants, one per column, matching the 19 parameters CreateParameters
			''' appends and the 19 bracketed names in the INSERT.
			''' </summary>
			Public Const NotaExplicativa_RelAdmObr As String = "NotaExplicativa_RelAdmObr"
    End Class
#End Region

#Region " Fields "

    ''' <summary>
    ''' One Field slot per column, handed to GetField by the property accessors.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Each slot starts as Nothing and is assigned only through the property setters below. The
        ''' entity keeps one MyFields for its whole life, so the slots last as long as the entity
        ''' does.
        ''' </summary>
        Private _Empresa_RelAdmObr As Field
        Private _Obra_RelAdmObr As Field
        Private _Num_RelAdmObr As Field
        Private _Descricao_RelAdmObr As Field
        Private _DataInicio_RelAdmObr As Field
        Private _DataTermino_RelAdmObr As Field
        Private _UsrAlt_RelAdmObr As Field
        Private _DataAlt_RelAdmObr As Field
        Private _Anexos_RelAdmObr As Field
        Private _EmpFaturar_RelAdmObr As Field
        Private _Aprovado_RelAdmObr As Field
        Private _TipoCaucaoTxAdm_RelAdmObr As Field
        Private _DataAprov_RelAdmObr As Field
        Private _UsrAprov_RelAdmObr As Field
        Private _CaucaoTxAdm_RelAdmObr As Field
        Private _ImpostosTxAdm_RelAdmObr As Field
        Private _PorcTxAdm_RelAdmObr As Field
        Private _TipoTxAdm_RelAdmObr As Field
        Private _NotaExplicativa_RelAdmObr As Field

        ''' <summary>
        ''' The slots are exposed as properties rather than public fields. If GetField takes its
        ''' Field argument ByRef, VB copies a property argument back through the setter after the
        ''' call, so a value the callee stores in it lands in this slot.
        ''' </summary>
        Public Property Empresa_RelAdmObr() As Field
            Get
                Return _Empresa_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _Empresa_RelAdmObr = Value
            End Set
        End Property

        Public Property Obra_RelAdmObr() As Field
            Get
                Return _Obra_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _Obra_RelAdmObr = Value
            End Set
        End Property

        Public Property Num_RelAdmObr() As Field
            Get
                Return _Num_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _Num_RelAdmObr = Value
            End Set
        End Property

        Public Property Descricao_RelAdmObr() As Field
            Get
                Return _Descricao_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _Descricao_RelAdmObr = Value
            End Set
        End Property

        Public Property DataInicio_RelAdmObr() As Field
            Get
                Return _DataInicio_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _DataInicio_RelAdmObr = Value
            End Set
        End Property

        Public Property DataTermino_RelAdmObr() As Field
            Get
                Return _DataTermino_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _DataTermino_RelAdmObr = Value
            End Set
        End Property

        Public Property UsrAlt_RelAdmObr() As Field
            Get
                Return _UsrAlt_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _UsrAlt_RelAdmObr = Value
            End Set
        End Property

        Public Property DataAlt_RelAdmObr() As Field
            Get
                Return _DataAlt_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _DataAlt_RelAdmObr = Value
            End Set
        End Property

        Public Property Anexos_RelAdmObr() As Field
            Get
                Return _Anexos_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _Anexos_RelAdmObr = Value
            End Set
        End Property

        Public Property EmpFaturar_RelAdmObr() As Field
            Get
                Return _EmpFaturar_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _EmpFaturar_RelAdmObr = Value
            End Set
        End Property

        Public Property Aprovado_RelAdmObr() As Field
            Get
                Return _Aprovado_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _Aprovado_RelAdmObr = Value
            End Set
        End Property

        Public Property TipoCaucaoTxAdm_RelAdmObr() As Field
            Get
                Return _TipoCaucaoTxAdm_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _TipoCaucaoTxAdm_RelAdmObr = Value
            End Set
        End Property

        Public Property DataAprov_RelAdmObr() As Field
            Get
                Return _DataAprov_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _DataAprov_RelAdmObr = Value
            End Set
        End Property

        Public Property UsrAprov_RelAdmObr() As Field
            Get
                Return _UsrAprov_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _UsrAprov_RelAdmObr = Value
            End Set
        End Property

        Public Property CaucaoTxAdm_RelAdmObr() As Field
            Get
                Return _CaucaoTxAdm_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _CaucaoTxAdm_RelAdmObr = Value
            End Set
        End Property

        Public Property ImpostosTxAdm_RelAdmObr() As Field
            Get
                Return _ImpostosTxAdm_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _ImpostosTxAdm_RelAdmObr = Value
            End Set
        End Property

        Public Property PorcTxAdm_RelAdmObr() As Field
            Get
                Return _PorcTxAdm_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _PorcTxAdm_RelAdmObr = Value
            End Set
        End Property

        Public Property TipoTxAdm_RelAdmObr() As Field
            Get
                Return _TipoTxAdm_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _TipoTxAdm_RelAdmObr = Value
            End Set
        End Property

        Public Property NotaExplicativa_RelAdmObr() As Field
            Get
                Return _NotaExplicativa_RelAdmObr
            End Get
            Set(ByVal Value As Field)
                _NotaExplicativa_RelAdmObr = Value
            End Set
        End Property

    End Class

#End Region

#Region " Properties "

	''' <summary>
	''' Every property builds a new Parameter on each read, so two commands, or two reads for one
	''' command, never share a Parameter object. Names are "@" plus the column name, and
	''' GetInsertCommand and AddJoinCondition turn them back into column names by removing the "@".
	''' String sizes are 5 for Obra, 150 for Descricao, 8 for the two user columns and 2000 for
	''' NotaExplicativa. Fixed-width types pass 0.
	''' </summary>
	<ComVisible(False)>
    Public Class Parameters
		
            Public Shared ReadOnly Property Empresa_RelAdmObr As Parameter
                Get
                    ' The properties are Shared, so building a parameter needs no entity instance.
                    ' The where, aggregate and join tear-offs use them to give each condition the
                    ' column's SQL type and size, the same as in the insert and update commands.
                    Return UAUADODBUtil.CriaADODBAParameter("@Empresa_RelAdmObr", SqlDbType.SmallInt, 0)
			    End Get
		    End Property

            Public Shared ReadOnly Property Obra_RelAdmObr As Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@Obra_RelAdmObr", SqlDbType.VarChar, 5)
			    End Get
		    End Property

            Public Shared ReadOnly Property Num_RelAdmObr As Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@Num_RelAdmObr", SqlDbType.Int, 0)
			    End Get
		    End Property

            Public Shared ReadOnly Property Descricao_RelAdmObr As Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@Descricao_RelAdmObr", SqlDbType.VarChar, 150)
			    End Get
		    End Property

            Public Shared ReadOnly Property DataInicio_RelAdmObr As Parameter
                Get
                    ' Four columns are bound as DateTime: DataInicio, DataTermino, DataAlt and
                    ' DataAprov. Only DataAprov is treated as nullable by AddNew(info) and
                    ' GetInfoData.
                    Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_RelAdmObr", SqlDbType.DateTime, 0)
			    End Get
		    End Property

            Public Shared ReadOnly Property DataTermino_RelAdmObr As Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_RelAdmObr", SqlDbType.DateTime, 0)
			    End Get
		    End Property

            Public Shared ReadOnly Property UsrAlt_RelAdmObr As Parameter
                Get
                    ' UsrAlt and UsrAprov are both VarChar of size 8.
                    Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_RelAdmObr", SqlDbType.VarChar, 8)
			    End Get
		    End Property

            Public Shared ReadOnly Property DataAlt_RelAdmObr As Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_RelAdmObr", SqlDbType.DateTime, 0)
			    End Get
		    End Property

            Public Shared ReadOnly Property Anexos_RelAdmObr As Parameter
                Get
                    ' TinyInt pairs with the Byte property Anexos_RelAdmObr.
                    Return UAUADODBUtil.CriaADODBAParameter("@Anexos_RelAdmObr", SqlDbType.TinyInt, 0)
			    End Get
		    End Property

            Public Shared ReadOnly Property EmpFaturar_RelAdmObr As Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@EmpFaturar_RelAdmObr", SqlDbType.SmallInt, 0)
			    End Get
		    End Property

            Public Shared ReadOnly Property Aprovado_RelAdmObr As Parameter
                Get
                    ' Bit is used for the three Boolean columns: Aprovado, TipoCaucaoTxAdm and
                    ' TipoTxAdm.
                    Return UAUADODBUtil.CriaADODBAParameter("@Aprovado_RelAdmObr", SqlDbType.Bit, 0)
			    End Get
		    End Property

            Public Shared ReadOnly Property TipoCaucaoTxAdm_RelAdmObr As Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@TipoCaucaoTxAdm_RelAdmObr", SqlDbType.Bit, 0)
			    End Get
		    End Property

            Public Shared ReadOnly Property DataAprov_RelAdmObr As Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_RelAdmObr", SqlDbType.DateTime, 0)
			    End Get
		    End Property

            Public Shared ReadOnly Property UsrAprov_RelAdmObr As Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_RelAdmObr", SqlDbType.VarChar, 8)
			    End Get
		    End Property

            Public Shared ReadOnly Property CaucaoTxAdm_RelAdmObr As Parameter
                Get
                    ' The three Double columns pass an ADO DataTypeEnum and a fourth Int16
                    ' argument of 6, rather than a SqlDbType. CaucaoTxAdm and ImpostosTxAdm pass 9
                    ' as the third argument, and PorcTxAdm passes 18.
                    Return UAUADODBUtil.CriaADODBAParameter("@CaucaoTxAdm_RelAdmObr", DataTypeEnum.adDouble, 9, CType(6, Int16))
			    End Get
		    End Property

            Public Shared ReadOnly Property ImpostosTxAdm_RelAdmObr As Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@ImpostosTxAdm_RelAdmObr", DataTypeEnum.adDouble, 9, CType(6, Int16))
			    End Get
		    End Property

            Public Shared ReadOnly Property PorcTxAdm_RelAdmObr As Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@PorcTxAdm_RelAdmObr", DataTypeEnum.adDouble, 18, CType(6, Int16))
			    End Get
		    End Property

            Public Shared ReadOnly Property TipoTxAdm_RelAdmObr As Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@TipoTxAdm_RelAdmObr", SqlDbType.Bit, 0)
			    End Get
		    End Property

            Public Shared ReadOnly Property NotaExplicativa_RelAdmObr As Parameter
                Get
                    Return UAUADODBUtil.CriaADODBAParameter("@NotaExplicativa_RelAdmObr", SqlDbType.VarChar, 2000)
			    End Get
		    End Property

	End Class
#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Holds the cached per-column conditions for this entity's query. Conditions added here stay
    ''' in the query until WhereClauseReset.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"

        ''' <summary>
        ''' Per-column factory behind the cached WhereClause properties. Its own members are not
        ''' cached, so each read registers a new condition.
        ''' </summary>
        <ComVisible(False)>
		Public class TearOffWhereParameter

			''' <summary>
			''' The WhereClause is kept so that each property can reach the owning entity's Query
			''' and QuerySource through _clause._entity at the moment the property is read, not when
			''' the tear-off is built.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read creates a new WhereParameter and registers it with the query. Reading the
			''' same tear-off property twice therefore adds two conditions on one column, which is
			''' how a single column can carry two limits. A read made only to inspect the value
			''' still adds a condition.
			''' </summary>
			Public ReadOnly Property Empresa_RelAdmObr() As WhereParameter
				Get
					' Each new condition starts with Operand.Equal and a fresh Parameter of the
					' column's type and size, the same type and size used for inserts and updates.
					' No two conditions share a Parameter object.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_RelAdmObr, Parameters.Empresa_RelAdmObr, WhereParameter.Operand.Equal)
					' Registered under QuerySource, the table name set in the constructor.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The returned object is the same one registered with the query, so anything
					' the caller sets on it is what the query later uses.
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_RelAdmObr, Parameters.Obra_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_RelAdmObr, Parameters.Num_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_RelAdmObr, Parameters.Descricao_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_RelAdmObr, Parameters.DataInicio_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataTermino_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_RelAdmObr, Parameters.DataTermino_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_RelAdmObr, Parameters.UsrAlt_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_RelAdmObr, Parameters.DataAlt_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_RelAdmObr, Parameters.Anexos_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpFaturar_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpFaturar_RelAdmObr, Parameters.EmpFaturar_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Aprovado_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Aprovado_RelAdmObr, Parameters.Aprovado_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCaucaoTxAdm_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCaucaoTxAdm_RelAdmObr, Parameters.TipoCaucaoTxAdm_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_RelAdmObr, Parameters.DataAprov_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_RelAdmObr, Parameters.UsrAprov_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CaucaoTxAdm_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CaucaoTxAdm_RelAdmObr, Parameters.CaucaoTxAdm_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ImpostosTxAdm_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ImpostosTxAdm_RelAdmObr, Parameters.ImpostosTxAdm_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcTxAdm_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcTxAdm_RelAdmObr, Parameters.PorcTxAdm_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoTxAdm_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoTxAdm_RelAdmObr, Parameters.TipoTxAdm_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NotaExplicativa_RelAdmObr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NotaExplicativa_RelAdmObr, Parameters.NotaExplicativa_RelAdmObr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Where passes the entity itself, typed as BusinessEntity, so every registration and flush
		''' made through this clause goes to that entity's Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' The tear-off holds no per-column state, so one instance per WhereClause is enough. The
		''' per-column cache lives in the fields of this class instead.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Cached. The first read creates and registers the condition through TearOff. Later reads
		''' return the same object and add nothing to the query until WhereClauseReset clears the
		''' field.
		''' </summary>
		Public ReadOnly Property Empresa_RelAdmObr() As WhereParameter 
			Get
				If _Empresa_RelAdmObr_W Is Nothing Then
					' Reading TearOff here registers the condition as a side effect. Caching the
					' result is what stops a second read of this property from registering a
					' second condition.
					_Empresa_RelAdmObr_W = TearOff.Empresa_RelAdmObr
				End If
				Return _Empresa_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property Obra_RelAdmObr() As WhereParameter 
			Get
				If _Obra_RelAdmObr_W Is Nothing Then
					_Obra_RelAdmObr_W = TearOff.Obra_RelAdmObr
				End If
				Return _Obra_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property Num_RelAdmObr() As WhereParameter 
			Get
				If _Num_RelAdmObr_W Is Nothing Then
					_Num_RelAdmObr_W = TearOff.Num_RelAdmObr
				End If
				Return _Num_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property Descricao_RelAdmObr() As WhereParameter 
			Get
				If _Descricao_RelAdmObr_W Is Nothing Then
					_Descricao_RelAdmObr_W = TearOff.Descricao_RelAdmObr
				End If
				Return _Descricao_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_RelAdmObr() As WhereParameter 
			Get
				If _DataInicio_RelAdmObr_W Is Nothing Then
					_DataInicio_RelAdmObr_W = TearOff.DataInicio_RelAdmObr
				End If
				Return _DataInicio_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_RelAdmObr() As WhereParameter 
			Get
				If _DataTermino_RelAdmObr_W Is Nothing Then
					_DataTermino_RelAdmObr_W = TearOff.DataTermino_RelAdmObr
				End If
				Return _DataTermino_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_RelAdmObr() As WhereParameter 
			Get
				If _UsrAlt_RelAdmObr_W Is Nothing Then
					_UsrAlt_RelAdmObr_W = TearOff.UsrAlt_RelAdmObr
				End If
				Return _UsrAlt_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_RelAdmObr() As WhereParameter 
			Get
				If _DataAlt_RelAdmObr_W Is Nothing Then
					_DataAlt_RelAdmObr_W = TearOff.DataAlt_RelAdmObr
				End If
				Return _DataAlt_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property Anexos_RelAdmObr() As WhereParameter 
			Get
				If _Anexos_RelAdmObr_W Is Nothing Then
					_Anexos_RelAdmObr_W = TearOff.Anexos_RelAdmObr
				End If
				Return _Anexos_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property EmpFaturar_RelAdmObr() As WhereParameter 
			Get
				If _EmpFaturar_RelAdmObr_W Is Nothing Then
					_EmpFaturar_RelAdmObr_W = TearOff.EmpFaturar_RelAdmObr
				End If
				Return _EmpFaturar_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property Aprovado_RelAdmObr() As WhereParameter 
			Get
				If _Aprovado_RelAdmObr_W Is Nothing Then
					_Aprovado_RelAdmObr_W = TearOff.Aprovado_RelAdmObr
				End If
				Return _Aprovado_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property TipoCaucaoTxAdm_RelAdmObr() As WhereParameter 
			Get
				If _TipoCaucaoTxAdm_RelAdmObr_W Is Nothing Then
					_TipoCaucaoTxAdm_RelAdmObr_W = TearOff.TipoCaucaoTxAdm_RelAdmObr
				End If
				Return _TipoCaucaoTxAdm_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_RelAdmObr() As WhereParameter 
			Get
				If _DataAprov_RelAdmObr_W Is Nothing Then
					_DataAprov_RelAdmObr_W = TearOff.DataAprov_RelAdmObr
				End If
				Return _DataAprov_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_RelAdmObr() As WhereParameter 
			Get
				If _UsrAprov_RelAdmObr_W Is Nothing Then
					_UsrAprov_RelAdmObr_W = TearOff.UsrAprov_RelAdmObr
				End If
				Return _UsrAprov_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property CaucaoTxAdm_RelAdmObr() As WhereParameter 
			Get
				If _CaucaoTxAdm_RelAdmObr_W Is Nothing Then
					_CaucaoTxAdm_RelAdmObr_W = TearOff.CaucaoTxAdm_RelAdmObr
				End If
				Return _CaucaoTxAdm_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property ImpostosTxAdm_RelAdmObr() As WhereParameter 
			Get
				If _ImpostosTxAdm_RelAdmObr_W Is Nothing Then
					_ImpostosTxAdm_RelAdmObr_W = TearOff.ImpostosTxAdm_RelAdmObr
				End If
				Return _ImpostosTxAdm_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property PorcTxAdm_RelAdmObr() As WhereParameter 
			Get
				If _PorcTxAdm_RelAdmObr_W Is Nothing Then
					_PorcTxAdm_RelAdmObr_W = TearOff.PorcTxAdm_RelAdmObr
				End If
				Return _PorcTxAdm_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property TipoTxAdm_RelAdmObr() As WhereParameter 
			Get
				If _TipoTxAdm_RelAdmObr_W Is Nothing Then
					_TipoTxAdm_RelAdmObr_W = TearOff.TipoTxAdm_RelAdmObr
				End If
				Return _TipoTxAdm_RelAdmObr_W
			End Get
		End Property

		Public ReadOnly Property NotaExplicativa_RelAdmObr() As WhereParameter 
			Get
				If _NotaExplicativa_RelAdmObr_W Is Nothing Then
					_NotaExplicativa_RelAdmObr_W = TearOff.NotaExplicativa_RelAdmObr
				End If
				Return _NotaExplicativa_RelAdmObr_W
			End Get
		End Property

		''' <summary>
		''' Nothing means no condition is cached for the column, and the next read of the property
		''' will create and register one.
		''' </summary>
		Private _Empresa_RelAdmObr_W As WhereParameter = Nothing
		Private _Obra_RelAdmObr_W As WhereParameter = Nothing
		Private _Num_RelAdmObr_W As WhereParameter = Nothing
		Private _Descricao_RelAdmObr_W As WhereParameter = Nothing
		Private _DataInicio_RelAdmObr_W As WhereParameter = Nothing
		Private _DataTermino_RelAdmObr_W As WhereParameter = Nothing
		Private _UsrAlt_RelAdmObr_W As WhereParameter = Nothing
		Private _DataAlt_RelAdmObr_W As WhereParameter = Nothing
		Private _Anexos_RelAdmObr_W As WhereParameter = Nothing
		Private _EmpFaturar_RelAdmObr_W As WhereParameter = Nothing
		Private _Aprovado_RelAdmObr_W As WhereParameter = Nothing
		Private _TipoCaucaoTxAdm_RelAdmObr_W As WhereParameter = Nothing
		Private _DataAprov_RelAdmObr_W As WhereParameter = Nothing
		Private _UsrAprov_RelAdmObr_W As WhereParameter = Nothing
		Private _CaucaoTxAdm_RelAdmObr_W As WhereParameter = Nothing
		Private _ImpostosTxAdm_RelAdmObr_W As WhereParameter = Nothing
		Private _PorcTxAdm_RelAdmObr_W As WhereParameter = Nothing
		Private _TipoTxAdm_RelAdmObr_W As WhereParameter = Nothing
		Private _NotaExplicativa_RelAdmObr_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves of this reset are needed. Clearing only the cached fields leaves the old
		''' conditions in the query. Flushing only the query leaves these properties returning
		''' conditions the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_RelAdmObr_W = Nothing
		_Obra_RelAdmObr_W = Nothing
		_Num_RelAdmObr_W = Nothing
		_Descricao_RelAdmObr_W = Nothing
		_DataInicio_RelAdmObr_W = Nothing
		_DataTermino_RelAdmObr_W = Nothing
		_UsrAlt_RelAdmObr_W = Nothing
		_DataAlt_RelAdmObr_W = Nothing
		_Anexos_RelAdmObr_W = Nothing
		_EmpFaturar_RelAdmObr_W = Nothing
		_Aprovado_RelAdmObr_W = Nothing
		_TipoCaucaoTxAdm_RelAdmObr_W = Nothing
		_DataAprov_RelAdmObr_W = Nothing
		_UsrAprov_RelAdmObr_W = Nothing
		_CaucaoTxAdm_RelAdmObr_W = Nothing
		_ImpostosTxAdm_RelAdmObr_W = Nothing
		_PorcTxAdm_RelAdmObr_W = Nothing
		_TipoTxAdm_RelAdmObr_W = Nothing
		_NotaExplicativa_RelAdmObr_W = Nothing
			' Conditions read straight from TearOff are never cached, so this flush is the only
			' thing that removes them from the query.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Set once in the constructor and never replaced, so the clause always works on the entity
		''' that created it.
		''' </summary>
		Private _entity As BusinessEntity

		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first read and kept for the lifetime of the entity. The conditions it caches stay
    ''' in place until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Holds the cached per-column aggregates for this entity's query. They stay in the query until
    ''' AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Aggregate passes the entity itself, so every aggregate is registered with that entity's
        ''' Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per AggregateClause, created on the first read and reused. Reading a
        ''' property on it still registers a new aggregate each time.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Same pattern as the where tear-offs: every read creates and registers a new
            ''' AggregateParameter. These are added without a QuerySource, unlike the where
            ''' conditions.
            ''' </summary>
            Public ReadOnly Property Empresa_RelAdmObr() As AggregateParameter
                Get
                    ' The local is named where but holds an aggregate. Each read adds one more
                    ' entry to the query's aggregate list, so two reads of one column give two
                    ' aggregates on that column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_RelAdmObr, Parameters.Empresa_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_RelAdmObr, Parameters.Obra_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_RelAdmObr, Parameters.Num_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_RelAdmObr, Parameters.Descricao_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_RelAdmObr, Parameters.DataInicio_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_RelAdmObr, Parameters.DataTermino_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_RelAdmObr, Parameters.UsrAlt_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_RelAdmObr, Parameters.DataAlt_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_RelAdmObr, Parameters.Anexos_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpFaturar_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpFaturar_RelAdmObr, Parameters.EmpFaturar_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Aprovado_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Aprovado_RelAdmObr, Parameters.Aprovado_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCaucaoTxAdm_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCaucaoTxAdm_RelAdmObr, Parameters.TipoCaucaoTxAdm_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAprov_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_RelAdmObr, Parameters.DataAprov_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAprov_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_RelAdmObr, Parameters.UsrAprov_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CaucaoTxAdm_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CaucaoTxAdm_RelAdmObr, Parameters.CaucaoTxAdm_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ImpostosTxAdm_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ImpostosTxAdm_RelAdmObr, Parameters.ImpostosTxAdm_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcTxAdm_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTxAdm_RelAdmObr, Parameters.PorcTxAdm_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoTxAdm_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoTxAdm_RelAdmObr, Parameters.TipoTxAdm_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NotaExplicativa_RelAdmObr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NotaExplicativa_RelAdmObr, Parameters.NotaExplicativa_RelAdmObr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached. Only the first read registers an aggregate for the column, until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_RelAdmObr() As AggregateParameter
            Get
                If _Empresa_RelAdmObr_W Is Nothing Then
                    _Empresa_RelAdmObr_W = TearOff.Empresa_RelAdmObr
                End If
                Return _Empresa_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property Obra_RelAdmObr() As AggregateParameter
            Get
                If _Obra_RelAdmObr_W Is Nothing Then
                    _Obra_RelAdmObr_W = TearOff.Obra_RelAdmObr
                End If
                Return _Obra_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property Num_RelAdmObr() As AggregateParameter
            Get
                If _Num_RelAdmObr_W Is Nothing Then
                    _Num_RelAdmObr_W = TearOff.Num_RelAdmObr
                End If
                Return _Num_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property Descricao_RelAdmObr() As AggregateParameter
            Get
                If _Descricao_RelAdmObr_W Is Nothing Then
                    _Descricao_RelAdmObr_W = TearOff.Descricao_RelAdmObr
                End If
                Return _Descricao_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_RelAdmObr() As AggregateParameter
            Get
                If _DataInicio_RelAdmObr_W Is Nothing Then
                    _DataInicio_RelAdmObr_W = TearOff.DataInicio_RelAdmObr
                End If
                Return _DataInicio_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_RelAdmObr() As AggregateParameter
            Get
                If _DataTermino_RelAdmObr_W Is Nothing Then
                    _DataTermino_RelAdmObr_W = TearOff.DataTermino_RelAdmObr
                End If
                Return _DataTermino_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_RelAdmObr() As AggregateParameter
            Get
                If _UsrAlt_RelAdmObr_W Is Nothing Then
                    _UsrAlt_RelAdmObr_W = TearOff.UsrAlt_RelAdmObr
                End If
                Return _UsrAlt_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_RelAdmObr() As AggregateParameter
            Get
                If _DataAlt_RelAdmObr_W Is Nothing Then
                    _DataAlt_RelAdmObr_W = TearOff.DataAlt_RelAdmObr
                End If
                Return _DataAlt_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property Anexos_RelAdmObr() As AggregateParameter
            Get
                If _Anexos_RelAdmObr_W Is Nothing Then
                    _Anexos_RelAdmObr_W = TearOff.Anexos_RelAdmObr
                End If
                Return _Anexos_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property EmpFaturar_RelAdmObr() As AggregateParameter
            Get
                If _EmpFaturar_RelAdmObr_W Is Nothing Then
                    _EmpFaturar_RelAdmObr_W = TearOff.EmpFaturar_RelAdmObr
                End If
                Return _EmpFaturar_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property Aprovado_RelAdmObr() As AggregateParameter
            Get
                If _Aprovado_RelAdmObr_W Is Nothing Then
                    _Aprovado_RelAdmObr_W = TearOff.Aprovado_RelAdmObr
                End If
                Return _Aprovado_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property TipoCaucaoTxAdm_RelAdmObr() As AggregateParameter
            Get
                If _TipoCaucaoTxAdm_RelAdmObr_W Is Nothing Then
                    _TipoCaucaoTxAdm_RelAdmObr_W = TearOff.TipoCaucaoTxAdm_RelAdmObr
                End If
                Return _TipoCaucaoTxAdm_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property DataAprov_RelAdmObr() As AggregateParameter
            Get
                If _DataAprov_RelAdmObr_W Is Nothing Then
                    _DataAprov_RelAdmObr_W = TearOff.DataAprov_RelAdmObr
                End If
                Return _DataAprov_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property UsrAprov_RelAdmObr() As AggregateParameter
            Get
                If _UsrAprov_RelAdmObr_W Is Nothing Then
                    _UsrAprov_RelAdmObr_W = TearOff.UsrAprov_RelAdmObr
                End If
                Return _UsrAprov_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property CaucaoTxAdm_RelAdmObr() As AggregateParameter
            Get
                If _CaucaoTxAdm_RelAdmObr_W Is Nothing Then
                    _CaucaoTxAdm_RelAdmObr_W = TearOff.CaucaoTxAdm_RelAdmObr
                End If
                Return _CaucaoTxAdm_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property ImpostosTxAdm_RelAdmObr() As AggregateParameter
            Get
                If _ImpostosTxAdm_RelAdmObr_W Is Nothing Then
                    _ImpostosTxAdm_RelAdmObr_W = TearOff.ImpostosTxAdm_RelAdmObr
                End If
                Return _ImpostosTxAdm_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property PorcTxAdm_RelAdmObr() As AggregateParameter
            Get
                If _PorcTxAdm_RelAdmObr_W Is Nothing Then
                    _PorcTxAdm_RelAdmObr_W = TearOff.PorcTxAdm_RelAdmObr
                End If
                Return _PorcTxAdm_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property TipoTxAdm_RelAdmObr() As AggregateParameter
            Get
                If _TipoTxAdm_RelAdmObr_W Is Nothing Then
                    _TipoTxAdm_RelAdmObr_W = TearOff.TipoTxAdm_RelAdmObr
                End If
                Return _TipoTxAdm_RelAdmObr_W
            End Get
        End Property

        Public ReadOnly Property NotaExplicativa_RelAdmObr() As AggregateParameter
            Get
                If _NotaExplicativa_RelAdmObr_W Is Nothing Then
                    _NotaExplicativa_RelAdmObr_W = TearOff.NotaExplicativa_RelAdmObr
                End If
                Return _NotaExplicativa_RelAdmObr_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing until the column's property is first read, and again after AggregateClauseReset.
        ''' </summary>
        Private _Empresa_RelAdmObr_W As AggregateParameter = Nothing
        Private _Obra_RelAdmObr_W As AggregateParameter = Nothing
        Private _Num_RelAdmObr_W As AggregateParameter = Nothing
        Private _Descricao_RelAdmObr_W As AggregateParameter = Nothing
        Private _DataInicio_RelAdmObr_W As AggregateParameter = Nothing
        Private _DataTermino_RelAdmObr_W As AggregateParameter = Nothing
        Private _UsrAlt_RelAdmObr_W As AggregateParameter = Nothing
        Private _DataAlt_RelAdmObr_W As AggregateParameter = Nothing
        Private _Anexos_RelAdmObr_W As AggregateParameter = Nothing
        Private _EmpFaturar_RelAdmObr_W As AggregateParameter = Nothing
        Private _Aprovado_RelAdmObr_W As AggregateParameter = Nothing
        Private _TipoCaucaoTxAdm_RelAdmObr_W As AggregateParameter = Nothing
        Private _DataAprov_RelAdmObr_W As AggregateParameter = Nothing
        Private _UsrAprov_RelAdmObr_W As AggregateParameter = Nothing
        Private _CaucaoTxAdm_RelAdmObr_W As AggregateParameter = Nothing
        Private _ImpostosTxAdm_RelAdmObr_W As AggregateParameter = Nothing
        Private _PorcTxAdm_RelAdmObr_W As AggregateParameter = Nothing
        Private _TipoTxAdm_RelAdmObr_W As AggregateParameter = Nothing
        Private _NotaExplicativa_RelAdmObr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached fields and flushes the query's aggregate list together, for the same
        ''' reason as WhereClauseReset: either half alone leaves the cache and the query out of
        ''' step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_RelAdmObr_W = Nothing
            _Obra_RelAdmObr_W = Nothing
            _Num_RelAdmObr_W = Nothing
            _Descricao_RelAdmObr_W = Nothing
            _DataInicio_RelAdmObr_W = Nothing
            _DataTermino_RelAdmObr_W = Nothing
            _UsrAlt_RelAdmObr_W = Nothing
            _DataAlt_RelAdmObr_W = Nothing
            _Anexos_RelAdmObr_W = Nothing
            _EmpFaturar_RelAdmObr_W = Nothing
            _Aprovado_RelAdmObr_W = Nothing
            _TipoCaucaoTxAdm_RelAdmObr_W = Nothing
            _DataAprov_RelAdmObr_W = Nothing
            _UsrAprov_RelAdmObr_W = Nothing
            _CaucaoTxAdm_RelAdmObr_W = Nothing
            _ImpostosTxAdm_RelAdmObr_W = Nothing
            _PorcTxAdm_RelAdmObr_W = Nothing
            _TipoTxAdm_RelAdmObr_W = Nothing
            _NotaExplicativa_RelAdmObr_W = Nothing
            ' Aggregates taken straight from TearOff are not held in these fields, so only this
            ' flush removes them from the query.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity

        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first read and kept for the lifetime of the entity, so its cached aggregates
    ''' survive until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' Passes Me, so the clause and its tear-off register aggregates with this entity's
            ' Query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region	

''' <summary>
''' The INSERT text is built from the parameter collection itself. Each parameter gives one
''' bracketed column name and one positional "?" placeholder. ADO binds "?" by position, so the
''' column list and the values stay aligned only because both come from the same loop over the same
''' collection.
''' </summary>
Protected Overrides Function GetInsertCommand() As Command
' A new ADO command is built on every call, so parameters appended here never carry over from an
' earlier insert.
Dim cmd As Command = New CommandClass()
Dim strNames As System.Text.StringBuilder         = New StringBuilder()
Dim strValues As System.Text.StringBuilder         = New StringBuilder()

cmd.CommandType = CommandTypeEnum.adCmdText

' CreateParameters must run before the loop, because the loop reads the column names back from
' cmd.Parameters. With nothing appended, the string builders would stay empty.
CreateParameters(cmd)

For Each p As Parameter In cmd.Parameters
	' This relies on every parameter being named "@" followed by the exact column name.
	' "@Obra_RelAdmObr" becomes "[Obra_RelAdmObr]". A parameter named any other way would put a
	' wrong column name into the INSERT.
	strNames.Append("[" & p.Name.Replace("@","") & "]")
	strNames.Append(",")
	' One "?" per parameter. ADO matches the n-th "?" with the n-th parameter in the collection,
	' so placeholder 3 receives Num_RelAdmObr, the third parameter appended.
	strValues.Append("?")
	strValues.Append(",")
Next

' Both builders end with a comma, and ToString(0, Length - 1) drops that last character. With the
' 19 parameters from CreateParameters the result is 19 bracketed names and "?,?,...,?" with 19
' marks. An empty collection would give a length of -1 and throw, but CreateParameters always
' appends all 19.
cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strNames.ToString(0, strNames.Length - 1), strValues.ToString(0, strValues.Length - 1))

Return cmd
End Function


    ''' <summary>
    ''' Uses the same 19 parameters as the insert. The statement text is produced by the base
    ''' GetSQLUpdate from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
		
	' As with the insert, each update builds a fresh command with its own 19 parameter objects.
	Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
		' GetSQLUpdate receives the whole collection, key parameters included, and its result
		' becomes the full command text. Nothing is put in front of it here, unlike in the delete
		' and in LoadByPrimaryKey.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd
    End Function

	''' <summary>
	''' Same layout as LoadByPrimaryKey: the text built from the parameters first, then the
	''' statement with the base key condition. Only the three key parameters are attached.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strSQL As Text.StringBuilder = New StringBuilder
		Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
		' The key parameters are appended in the order Empresa, Obra, Num before the text is
		' built, because CriaDeclaracaoParametros reads them from the command.
		cmd.Parameters.Append(Parameters.Empresa_RelAdmObr)
		cmd.Parameters.Append(Parameters.Obra_RelAdmObr)
		cmd.Parameters.Append(Parameters.Num_RelAdmObr)
		' CriaDeclaracaoParametros takes the command here and a ListDictionary in
		' LoadByPrimaryKey, so it accepts both forms. Its result starts the command text, and the
		' DELETE is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
			
		' Both & and + join strings here. The key condition comes from the same GetWherePrimaryKey
		' used by LoadByPrimaryKey, so a load and a delete for one key use the same condition
		' text.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey

		Return cmd
	End Function

	''' <summary>
	''' Appends one parameter per column, the three key columns included, so an insert writes every
	''' column. The append order fixes the order of the INSERT column list and of its "?"
	''' placeholders. The same collection is also what GetSQLUpdate receives. A new table column
	''' needs a line here as well as entries in Parameters and ColumnNames.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		
			' The three key parameters come first, so the key columns lead both the INSERT column
			' list and its placeholders.
			cmd.Parameters.Append(Parameters.Empresa_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.Obra_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.Num_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.Descricao_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.DataInicio_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.DataTermino_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.UsrAlt_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.DataAlt_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.Anexos_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.EmpFaturar_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.Aprovado_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.TipoCaucaoTxAdm_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.DataAprov_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.UsrAprov_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.CaucaoTxAdm_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.ImpostosTxAdm_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.PorcTxAdm_RelAdmObr)
			
		
			cmd.Parameters.Append(Parameters.TipoTxAdm_RelAdmObr)
			
		
			' NotaExplicativa is appended last, so it is the 19th column and the 19th placeholder
			' in the INSERT.
			cmd.Parameters.Append(Parameters.NotaExplicativa_RelAdmObr)
			
		
	End Sub

	''' <summary>
	''' The three columns that together identify a row. LoadByPrimaryKey and Delete(Short, Int32,
	''' String) take these same three values.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Listed as Empresa, Num, Obra, the same order as the arguments of LoadByPrimaryKey and
		' Delete(Short, Int32, String).
		Return New String() {ColumnNames.Empresa_RelAdmObr, ColumnNames.Num_RelAdmObr, ColumnNames.Obra_RelAdmObr}

	End Function

#Region "Done"

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Every call
	''' starts again from the first row, so the cost grows with Index.
	''' </summary>
	Public Sub Item(ByVal Index As Int32)
		Dim i As Int32
		' An Index at or beyond RowCount takes RowCount - 1 steps from the first row, which ends
		' on the last row. With 5 rows, Index 7 ends after four MoveNext calls.
		If Index >= Me.RowCount Then
			Me.Rewind()

			' The bound RowCount - 2 makes the loop run RowCount - 1 times. With one row it runs
			' zero times and the cursor stays on that row. With zero rows, every Index of 0 or
			' more comes here, the bound is -2 and the loop does not run.
			For i = 0 To Me.RowCount -2
				Me.MoveNext()
			Next

			Exit Sub
		End If

		' Zero and negative values both leave the cursor on the first row.
		If Index <= 0 Then
			Me.Rewind()
			Exit Sub
		End If

		' Index 2 means a rewind followed by two MoveNext calls, landing on the third row.
		Me.Rewind()
		' Target row number
		For i = 0 To Index - 1
			' Index is below RowCount in this branch, so each MoveNext lands on an existing row
			' and no EOF check is needed.
			Me.MoveNext()
		Next
	End Sub
#End Region

#Region "Joins"
    ''' <summary>
    ''' Wraps one JoinParameter from the join list. Apart from the per-column caches, all state
    ''' lives in that JoinParameter.
    ''' </summary>
    <ComVisible(false)>
Public Class JoinClause


    ''' <summary>
    ''' JoinsProxy builds a new JoinClause around the stored JoinParameter on each lookup.
    ''' Everything shared between those clauses lives in that JoinParameter.
    ''' </summary>
    Public Sub New(ByVal JParameter as JoinParameter)
        Me._joinparameter = JParameter
    End Sub

    ''' <summary>
    ''' The tear-off wraps the JoinParameter, not this clause. Tear-offs from two clauses on one
    ''' JoinParameter therefore read and write the same conditions.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffJoinParameter
        Get

            If _tearOff Is Nothing Then
                _tearOff = New TearOffJoinParameter(_joinparameter)
			End If

            Return _tearOff
        End Get
    End Property

    Public Sub AddResultColumn(ByVal ColumnName as String)
        ' Forwarded unchanged. The column list belongs to the JoinParameter, so every JoinClause
        ' wrapping it sees the same result columns.
        _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub

    Public Sub ClearResultColumn()
        _joinparameter.ClearResultColumnFromJoinedTable()
    End Sub

    Protected Sub ClearJoinConditions()
        ' The shared dictionary is cleared first and then this clause's caches, so this clause
        ' cannot hand back a condition the dictionary no longer holds. Other JoinClause objects on
        ' the same JoinParameter keep their own caches, so they can still return the dropped
        ' objects.
        _joinparameter.JoinConditions.Clear()
        _Empresa_RelAdmObr_J = Nothing
        _Obra_RelAdmObr_J = Nothing
        _Num_RelAdmObr_J = Nothing
        _Descricao_RelAdmObr_J = Nothing
        _DataInicio_RelAdmObr_J = Nothing
        _DataTermino_RelAdmObr_J = Nothing
        _UsrAlt_RelAdmObr_J = Nothing
        _DataAlt_RelAdmObr_J = Nothing
        _Anexos_RelAdmObr_J = Nothing
        _EmpFaturar_RelAdmObr_J = Nothing
        _Aprovado_RelAdmObr_J = Nothing
        _TipoCaucaoTxAdm_RelAdmObr_J = Nothing
        _DataAprov_RelAdmObr_J = Nothing
        _UsrAprov_RelAdmObr_J = Nothing
        _CaucaoTxAdm_RelAdmObr_J = Nothing
        _ImpostosTxAdm_RelAdmObr_J = Nothing
        _PorcTxAdm_RelAdmObr_J = Nothing
        _TipoTxAdm_RelAdmObr_J = Nothing
        _NotaExplicativa_RelAdmObr_J = Nothing
    End Sub

    Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as Parameter,  _
          Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

        Dim ColumnName As string

        ' With no source clause, the key is the bare column name. That is the same key the
        ' TearOffJoinParameter properties use, so AddJoinCondition(Nothing,
        ' Parameters.Obra_RelAdmObr) and TearOff.Obra_RelAdmObr return the same condition.
        If FromJoinClause Is Nothing Then
            ColumnName = ColumnParameter.Name.Replace("@","")
		Else
			' With a source clause, the key is qualified by that clause's alias. Alias "R" with
			' "@Num_RelAdmObr" gives "[R].[Num_RelAdmObr]".
			ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
		End If

        Dim join As JoinCondition

        ' An existing condition under the same key is returned as it is, so repeated calls for one
        ' column and source never add a second condition.
        If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
            ' An existing condition is returned with the operand it was created with. The Operand
            ' argument applies only when a condition is created.
            join = _joinparameter.JoinConditions(ColumnName)
            
        Else
            ' The TearOffJoinParameter properties pass the table name "RelatorioAdmObra" as the
            ' last argument, while this passes Nothing. Whichever path first creates the condition
            ' for a bare column name fixes those arguments, and the other path then returns that
            ' same object.
            join = New JoinCondition(ColumnName, ColumnParameter,  String.Empty, Operand , False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(join)
            
        End If

        Return join

    End Function


    ''' <summary>
    ''' Cached per JoinClause instance. JoinsProxy returns a new JoinClause on every lookup, so this
    ''' cache lasts only while the caller keeps the clause. The dictionary behind it still hands
    ''' back the same condition to a new clause.
    ''' </summary>
    Public ReadOnly Property Empresa_RelAdmObr() As JoinCondition
        Get
            If _Empresa_RelAdmObr_J Is Nothing Then
                ' Reads through TearOff, which looks the column up in the shared dictionary before
                ' creating anything.
                _Empresa_RelAdmObr_J = TearOff.Empresa_RelAdmObr
            End If
            Return _Empresa_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property Obra_RelAdmObr() As JoinCondition
        Get
            If _Obra_RelAdmObr_J Is Nothing Then
                _Obra_RelAdmObr_J = TearOff.Obra_RelAdmObr
            End If
            Return _Obra_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property Num_RelAdmObr() As JoinCondition
        Get
            If _Num_RelAdmObr_J Is Nothing Then
                _Num_RelAdmObr_J = TearOff.Num_RelAdmObr
            End If
            Return _Num_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property Descricao_RelAdmObr() As JoinCondition
        Get
            If _Descricao_RelAdmObr_J Is Nothing Then
                _Descricao_RelAdmObr_J = TearOff.Descricao_RelAdmObr
            End If
            Return _Descricao_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property DataInicio_RelAdmObr() As JoinCondition
        Get
            If _DataInicio_RelAdmObr_J Is Nothing Then
                _DataInicio_RelAdmObr_J = TearOff.DataInicio_RelAdmObr
            End If
            Return _DataInicio_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property DataTermino_RelAdmObr() As JoinCondition
        Get
            If _DataTermino_RelAdmObr_J Is Nothing Then
                _DataTermino_RelAdmObr_J = TearOff.DataTermino_RelAdmObr
            End If
            Return _DataTermino_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property UsrAlt_RelAdmObr() As JoinCondition
        Get
            If _UsrAlt_RelAdmObr_J Is Nothing Then
                _UsrAlt_RelAdmObr_J = TearOff.UsrAlt_RelAdmObr
            End If
            Return _UsrAlt_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property DataAlt_RelAdmObr() As JoinCondition
        Get
            If _DataAlt_RelAdmObr_J Is Nothing Then
                _DataAlt_RelAdmObr_J = TearOff.DataAlt_RelAdmObr
            End If
            Return _DataAlt_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property Anexos_RelAdmObr() As JoinCondition
        Get
            If _Anexos_RelAdmObr_J Is Nothing Then
                _Anexos_RelAdmObr_J = TearOff.Anexos_RelAdmObr
            End If
            Return _Anexos_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property EmpFaturar_RelAdmObr() As JoinCondition
        Get
            If _EmpFaturar_RelAdmObr_J Is Nothing Then
                _EmpFaturar_RelAdmObr_J = TearOff.EmpFaturar_RelAdmObr
            End If
            Return _EmpFaturar_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property Aprovado_RelAdmObr() As JoinCondition
        Get
            If _Aprovado_RelAdmObr_J Is Nothing Then
                _Aprovado_RelAdmObr_J = TearOff.Aprovado_RelAdmObr
            End If
            Return _Aprovado_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property TipoCaucaoTxAdm_RelAdmObr() As JoinCondition
        Get
            If _TipoCaucaoTxAdm_RelAdmObr_J Is Nothing Then
                _TipoCaucaoTxAdm_RelAdmObr_J = TearOff.TipoCaucaoTxAdm_RelAdmObr
            End If
            Return _TipoCaucaoTxAdm_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property DataAprov_RelAdmObr() As JoinCondition
        Get
            If _DataAprov_RelAdmObr_J Is Nothing Then
                _DataAprov_RelAdmObr_J = TearOff.DataAprov_RelAdmObr
            End If
            Return _DataAprov_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property UsrAprov_RelAdmObr() As JoinCondition
        Get
            If _UsrAprov_RelAdmObr_J Is Nothing Then
                _UsrAprov_RelAdmObr_J = TearOff.UsrAprov_RelAdmObr
            End If
            Return _UsrAprov_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property CaucaoTxAdm_RelAdmObr() As JoinCondition
        Get
            If _CaucaoTxAdm_RelAdmObr_J Is Nothing Then
                _CaucaoTxAdm_RelAdmObr_J = TearOff.CaucaoTxAdm_RelAdmObr
            End If
            Return _CaucaoTxAdm_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property ImpostosTxAdm_RelAdmObr() As JoinCondition
        Get
            If _ImpostosTxAdm_RelAdmObr_J Is Nothing Then
                _ImpostosTxAdm_RelAdmObr_J = TearOff.ImpostosTxAdm_RelAdmObr
            End If
            Return _ImpostosTxAdm_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property PorcTxAdm_RelAdmObr() As JoinCondition
        Get
            If _PorcTxAdm_RelAdmObr_J Is Nothing Then
                _PorcTxAdm_RelAdmObr_J = TearOff.PorcTxAdm_RelAdmObr
            End If
            Return _PorcTxAdm_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property TipoTxAdm_RelAdmObr() As JoinCondition
        Get
            If _TipoTxAdm_RelAdmObr_J Is Nothing Then
                _TipoTxAdm_RelAdmObr_J = TearOff.TipoTxAdm_RelAdmObr
            End If
            Return _TipoTxAdm_RelAdmObr_J
        End Get
    End Property

    Public ReadOnly Property NotaExplicativa_RelAdmObr() As JoinCondition
        Get
            If _NotaExplicativa_RelAdmObr_J Is Nothing Then
                _NotaExplicativa_RelAdmObr_J = TearOff.NotaExplicativa_RelAdmObr
            End If
            Return _NotaExplicativa_RelAdmObr_J
        End Get
    End Property

    ''' <summary>
    ''' Nothing until the column's property is first read on this JoinClause. ClearJoinConditions
    ''' resets all of them.
    ''' </summary>
    Private _Empresa_RelAdmObr_J As JoinCondition = Nothing
    Private _Obra_RelAdmObr_J As JoinCondition = Nothing
    Private _Num_RelAdmObr_J As JoinCondition = Nothing
    Private _Descricao_RelAdmObr_J As JoinCondition = Nothing
    Private _DataInicio_RelAdmObr_J As JoinCondition = Nothing
    Private _DataTermino_RelAdmObr_J As JoinCondition = Nothing
    Private _UsrAlt_RelAdmObr_J As JoinCondition = Nothing
    Private _DataAlt_RelAdmObr_J As JoinCondition = Nothing
    Private _Anexos_RelAdmObr_J As JoinCondition = Nothing
    Private _EmpFaturar_RelAdmObr_J As JoinCondition = Nothing
    Private _Aprovado_RelAdmObr_J As JoinCondition = Nothing
    Private _TipoCaucaoTxAdm_RelAdmObr_J As JoinCondition = Nothing
    Private _DataAprov_RelAdmObr_J As JoinCondition = Nothing
    Private _UsrAprov_RelAdmObr_J As JoinCondition = Nothing
    Private _CaucaoTxAdm_RelAdmObr_J As JoinCondition = Nothing
    Private _ImpostosTxAdm_RelAdmObr_J As JoinCondition = Nothing
    Private _PorcTxAdm_RelAdmObr_J As JoinCondition = Nothing
    Private _TipoTxAdm_RelAdmObr_J As JoinCondition = Nothing
    Private _NotaExplicativa_RelAdmObr_J As JoinCondition = Nothing

    ''' <summary>
    ''' The JoinParameter taken from the JoinsProxy list. Several JoinClause objects may wrap the
    ''' same one.
    ''' </summary>
    Private _joinparameter As JoinParameter

    Private _tearOff As TearOffJoinParameter

	''' <summary>
	''' Per-column access to the join conditions of one JoinParameter. The JoinConditions
	''' dictionary, not this object, ensures there is one condition per column.
	''' </summary>
	<ComVisible(False)>
    Public Class TearOffJoinParameter


        ''' <summary>
        ''' Holds the JoinParameter directly, so lookups go to its JoinConditions dictionary without
        ''' passing through any JoinClause cache.
        ''' </summary>
        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub
	
		''' <summary>
		''' Looks up the condition by the ColumnNames constant and reuses it if present. Otherwise
		''' it creates the condition with the literal table name "RelatorioAdmObra", the same value
		''' the constructor puts in QuerySource.
		''' </summary>
		Public ReadOnly Property Empresa_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.Empresa_RelAdmObr)
                    
	            Else
				    ' The key is the bare ColumnNames constant, the same key AddJoinCondition
				    ' builds when FromJoinClause is Nothing. Each path therefore finds a condition
				    ' created by the other.
				    where = New JoinCondition(ColumnNames.Empresa_RelAdmObr , Parameters.Empresa_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.Obra_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.Obra_RelAdmObr , Parameters.Obra_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property Num_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.Num_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.Num_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.Num_RelAdmObr , Parameters.Num_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property Descricao_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.Descricao_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.Descricao_RelAdmObr , Parameters.Descricao_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property DataInicio_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.DataInicio_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.DataInicio_RelAdmObr , Parameters.DataInicio_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property DataTermino_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.DataTermino_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.DataTermino_RelAdmObr , Parameters.DataTermino_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.UsrAlt_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.UsrAlt_RelAdmObr , Parameters.UsrAlt_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.DataAlt_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.DataAlt_RelAdmObr , Parameters.DataAlt_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.Anexos_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.Anexos_RelAdmObr , Parameters.Anexos_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property EmpFaturar_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.EmpFaturar_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.EmpFaturar_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.EmpFaturar_RelAdmObr , Parameters.EmpFaturar_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property Aprovado_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.Aprovado_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.Aprovado_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.Aprovado_RelAdmObr , Parameters.Aprovado_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property TipoCaucaoTxAdm_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.TipoCaucaoTxAdm_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.TipoCaucaoTxAdm_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.TipoCaucaoTxAdm_RelAdmObr , Parameters.TipoCaucaoTxAdm_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property DataAprov_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.DataAprov_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.DataAprov_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.DataAprov_RelAdmObr , Parameters.DataAprov_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAprov_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAprov_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.UsrAprov_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.UsrAprov_RelAdmObr , Parameters.UsrAprov_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property CaucaoTxAdm_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.CaucaoTxAdm_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.CaucaoTxAdm_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.CaucaoTxAdm_RelAdmObr , Parameters.CaucaoTxAdm_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property ImpostosTxAdm_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.ImpostosTxAdm_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.ImpostosTxAdm_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.ImpostosTxAdm_RelAdmObr , Parameters.ImpostosTxAdm_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property PorcTxAdm_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.PorcTxAdm_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.PorcTxAdm_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.PorcTxAdm_RelAdmObr , Parameters.PorcTxAdm_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property TipoTxAdm_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.TipoTxAdm_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.TipoTxAdm_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.TipoTxAdm_RelAdmObr , Parameters.TipoTxAdm_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property

		Public ReadOnly Property NotaExplicativa_RelAdmObr() As JoinCondition
			Get
			    Dim where As JoinCondition

                If _clause.JoinConditions.ContainsKey(ColumnNames.NotaExplicativa_RelAdmObr) Then
                    where = _clause.JoinConditions(ColumnNames.NotaExplicativa_RelAdmObr)
                    
	            Else
				    where = New JoinCondition(ColumnNames.NotaExplicativa_RelAdmObr , Parameters.NotaExplicativa_RelAdmObr,  String.Empty, WhereParameter.Operand.Equal , False, Nothing, "RelatorioAdmObra")
                    _clause.AddJoinCondition(where)
                    
                    
                End If
				    

				Return where
			End Get
		End Property


        Private _clause as JoinParameter
	End Class
End Class

	''' <summary>
	''' Keeps the list behaviour of DynamicQuery.ListJoinsParameter and adds only a string indexer
	''' that wraps each entry in a JoinClause.
	''' </summary>
	<ComVisible(false)>
Public Class JoinsProxy
	Inherits DynamicQuery.ListJoinsParameter


''' <summary>
''' Returns a new JoinClause on every lookup and Nothing for an alias that is not in the list.
''' Callers must check for Nothing before use.
''' </summary>
Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
	Get
		' Contains is checked first, so an unknown alias gives Nothing rather than reaching the
		' base indexer.
		If MyBase.Contains(JoinedAlias) Then
			' Each lookup wraps the entry in a new JoinClause, so caches held on one clause are
			' not seen by the next lookup for the same alias.
			return new JoinClause(MyBase.Item(JoinedAlias))
		Else
			return nothing
		End If
	End Get
End Property

End Class
''' <summary>
''' Nothing until Joins is first read. After that it is the list the query was given.
''' </summary>
Private _joins As JoinsProxy = Nothing

''' <summary>
''' Created on first read and handed to the query once through SetJoins. Later reads return that
''' same list, so joins added through it are the ones the query sees.
''' </summary>
Public ReadOnly Property Joins As JoinsProxy
    Get
        If _joins is nothing then
			_joins = New JoinsProxy()
			' SetJoins runs only on the read that creates the list. The query is given this
			' instance once, and later reads never replace it.
			MyBase.Query.SetJoins(_joins)				
        End if
        Return _joins
    End Get
End Property
#End Region

''' <summary>
''' Called by Insert, Alter and AddNew before any value is written, so a failed check leaves the
''' entity untouched.
''' </summary>
Private Sub ValidaDados(ByVal objRelatorioAdmObraInfo As RelatorioAdmObraInfo)
	' The Try with a bare Throw passes every exception from ValidaDadosNotNull up unchanged.
	' Nothing is caught and handled here.
	Try

		ValidaDadosNotNull(objRelatorioAdmObraInfo)
	
	Catch oEx As Exception
			' A bare Throw rethrows the same exception with its original stack trace.
			Throw 

	End Try	


		End Sub

'Valida o DELETE
		Private Sub ValidaDELETE(ByVal Empresa_RelAdmObr As Short, ByVal Num_RelAdmObr As Int32, ByVal Obra_RelAdmObr As String)
		End Sub

''' <summary>
''' Collects every missing field before throwing, so one exception names all of them rather than
''' only the first.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objRelatorioAdmObraInfo As RelatorioAdmObraInfo)
Dim strCampos As String = ""
' A Nothing info object fails at the first member access with a NullReferenceException, which the
' Catch rethrows like any other error.
Try


	' Only Nothing counts as missing. An empty string passes this check.
	If objRelatorioAdmObraInfo.Obra_RelAdmObr Is Nothing Then
		' Names are appended in the order they are checked, each followed by a comma.
		strCampos = strCampos & "Obra_RelAdmObr,"
	End If
	If objRelatorioAdmObraInfo.Descricao_RelAdmObr Is Nothing Then
		strCampos = strCampos & "Descricao_RelAdmObr,"
	End If
	' The time-only value #12:00:00 AM# carries no date part and so equals a DateTime that was
	' never assigned. A date left at its default counts as missing. Midnight on any real day
	' passes.
	If objRelatorioAdmObraInfo.DataInicio_RelAdmObr =  CDate("#12:00:00 AM#") Then
		strCampos = strCampos & "DataInicio_RelAdmObr,"
	End If
	If objRelatorioAdmObraInfo.DataTermino_RelAdmObr =  CDate("#12:00:00 AM#") Then
		strCampos = strCampos & "DataTermino_RelAdmObr,"
	End If
	If objRelatorioAdmObraInfo.UsrAlt_RelAdmObr Is Nothing Then
		strCampos = strCampos & "UsrAlt_RelAdmObr,"
	End If
	If objRelatorioAdmObraInfo.DataAlt_RelAdmObr =  CDate("#12:00:00 AM#") Then
		strCampos = strCampos & "DataAlt_RelAdmObr,"
	End If

	' strCampos ends with a comma, as in "Obra_RelAdmObr,DataAlt_RelAdmObr,". Only the six columns
	' above are checked. Keys, flags and amounts are not, so a zero key or a zero amount passes.
	If Not strCampos = "" Then 
		' The first argument is an empty string and the second the comma-ended list of missing
		' names, such as "Descricao_RelAdmObr,UsrAlt_RelAdmObr,".
		Throw New ExceptionValoresInvalidos("", strCampos)
	End If

Catch oEx As Exception
	Throw

End Try
End Sub

''' <summary>
''' Add-or-overwrite against the rows already loaded. A key already present in the loaded set is
''' updated in place rather than added again.
''' </summary>
Public Overloads Sub AddNew(ByVal objRelatorioAdmObraInfo As RelatorioAdmObraInfo)

	' Any exception from the check, the search or an assignment is rethrown unchanged. A failure
	' partway through the assignments leaves the columns already set holding their new values.
	Try

		'Valida os DADOS
		ValidaDados(objRelatorioAdmObraInfo)
		
		' With rows loaded, the key is searched for first. If it is found, the cursor stays on
		' that row and the assignments below overwrite it, so no second row with the same key is
		' added.
		If MyBase.RowCount() <> 0 Then
			' FindByPrimaryKey receives the whole info object and positions the cursor. EOF
			' afterwards is taken to mean the key was not found.
			MyBase.FindByPrimaryKey(objRelatorioAdmObraInfo)
			' DefaultView is cast to the ADO RecordsetClass to read EOF. The cast raises
			' InvalidCastException if the view is of another type.
			If CType(Me.DefaultView, RecordsetClass).EOF = True Then
				MyBase.AddNew()
			End If
		Else
			' With nothing loaded there is nothing to search, so a new row is always added.
			MyBase.AddNew()
		End If
		
		' The key columns are assigned too. On a row found by key they receive the values they
		' already hold.
		Me.Empresa_RelAdmObr = objRelatorioAdmObraInfo.Empresa_RelAdmObr
		Me.Obra_RelAdmObr = objRelatorioAdmObraInfo.Obra_RelAdmObr
		Me.Num_RelAdmObr = objRelatorioAdmObraInfo.Num_RelAdmObr
		Me.Descricao_RelAdmObr = objRelatorioAdmObraInfo.Descricao_RelAdmObr
		Me.DataInicio_RelAdmObr = objRelatorioAdmObraInfo.DataInicio_RelAdmObr
		Me.DataTermino_RelAdmObr = objRelatorioAdmObraInfo.DataTermino_RelAdmObr
		Me.UsrAlt_RelAdmObr = objRelatorioAdmObraInfo.UsrAlt_RelAdmObr
		Me.DataAlt_RelAdmObr = objRelatorioAdmObraInfo.DataAlt_RelAdmObr
		' Anexos, DataAprov, UsrAprov and NotaExplicativa copy the null state from the info
		' object. The remaining columns are assigned directly.
		If objRelatorioAdmObraInfo.IsColumnNull(objRelatorioAdmObraInfo.ColumnNames().Anexos_RelAdmObr) Then
			' The null test and SetColumnNull both use the name from the info object's
			' ColumnNames(), not the ColumnNames constants of this entity.
			MyBase.SetColumnNull(objRelatorioAdmObraInfo.ColumnNames().Anexos_RelAdmObr)
		Else
			Me.Anexos_RelAdmObr = objRelatorioAdmObraInfo.Anexos_RelAdmObr
		End If
		' EmpFaturar, the three Boolean columns and the three Double columns are copied with no
		' null check. A null in the info object arrives as whatever that object's property
		' returns.
		Me.EmpFaturar_RelAdmObr = objRelatorioAdmObraInfo.EmpFaturar_RelAdmObr
		Me.Aprovado_RelAdmObr = objRelatorioAdmObraInfo.Aprovado_RelAdmObr
		Me.TipoCaucaoTxAdm_RelAdmObr = objRelatorioAdmObraInfo.TipoCaucaoTxAdm_RelAdmObr
		If objRelatorioAdmObraInfo.IsColumnNull(objRelatorioAdmObraInfo.ColumnNames().DataAprov_RelAdmObr) Then
			MyBase.SetColumnNull(objRelatorioAdmObraInfo.ColumnNames().DataAprov_RelAdmObr)
		Else
			Me.DataAprov_RelAdmObr = objRelatorioAdmObraInfo.DataAprov_RelAdmObr
		End If
		If objRelatorioAdmObraInfo.IsColumnNull(objRelatorioAdmObraInfo.ColumnNames().UsrAprov_RelAdmObr) Then
			MyBase.SetColumnNull(objRelatorioAdmObraInfo.ColumnNames().UsrAprov_RelAdmObr)
		Else
			Me.UsrAprov_RelAdmObr = objRelatorioAdmObraInfo.UsrAprov_RelAdmObr
		End If
		Me.CaucaoTxAdm_RelAdmObr = objRelatorioAdmObraInfo.CaucaoTxAdm_RelAdmObr
		Me.ImpostosTxAdm_RelAdmObr = objRelatorioAdmObraInfo.ImpostosTxAdm_RelAdmObr
		Me.PorcTxAdm_RelAdmObr = objRelatorioAdmObraInfo.PorcTxAdm_RelAdmObr
		Me.TipoTxAdm_RelAdmObr = objRelatorioAdmObraInfo.TipoTxAdm_RelAdmObr
		If objRelatorioAdmObraInfo.IsColumnNull(objRelatorioAdmObraInfo.ColumnNames().NotaExplicativa_RelAdmObr) Then
			MyBase.SetColumnNull(objRelatorioAdmObraInfo.ColumnNames().NotaExplicativa_RelAdmObr)
		Else
			Me.NotaExplicativa_RelAdmObr = objRelatorioAdmObraInfo.NotaExplicativa_RelAdmObr
		End If


	Catch oEx As Exception
			Throw

	End Try
End Sub

''' <summary>
''' Validates first, then hands the info object to the base Insert. There is no search of the loaded
''' rows here, unlike AddNew.
''' </summary>
Public Sub Insert(ByVal objRelatorioAdmObraInfo As RelatorioAdmObraInfo)

    Try

        'Valida os DADOS
        ValidaDados(objRelatorioAdmObraInfo)
        ' MyBase.Insert receives the info object itself. No row of this entity is positioned or
        ' filled here.
        MyBase.Insert(objRelatorioAdmObraInfo)


    Catch oEx As Exception
        Throw

    End Try

End Sub

''' <summary>
''' Same validation as Insert, so an update must also carry all six required fields, not only the
''' changed ones.
''' </summary>
Public Sub Alter(ByVal objRelatorioAdmObraInfo As RelatorioAdmObraInfo)

    Try

        'Valida os DADOS
        ValidaDados(objRelatorioAdmObraInfo)

        ' Validation runs on the full info object before the base update, so a missing required
        ' field stops the update before the base is called.
        MyBase.Alter(objRelatorioAdmObraInfo)


    Catch oEx As Exception
        Throw

    End Try


End Sub

''' <summary>
''' Builds an info object with only the three key members set and delegates to Delete(info). The
''' other members stay at their defaults.
''' </summary>
Public Sub Delete(ByVal Empresa_RelAdmObr As Short, ByVal Num_RelAdmObr As Int32, ByVal Obra_RelAdmObr As String)

        Try
            'Valida os dados para o DELETE
            ValidaDELETE(Empresa_RelAdmObr, Num_RelAdmObr, Obra_RelAdmObr)

		    Dim objRelatorioAdmObraInfo as RelatorioAdmObraInfo = New RelatorioAdmObraInfo()
		    objRelatorioAdmObraInfo.Empresa_RelAdmObr = Empresa_RelAdmObr
		    objRelatorioAdmObraInfo.Obra_RelAdmObr = Obra_RelAdmObr
		    objRelatorioAdmObraInfo.Num_RelAdmObr = Num_RelAdmObr
			' The overload taking an info object performs the base delete and the in-memory
			' cleanup. Both Delete forms therefore behave alike for the same key.
			Delete(objRelatorioAdmObraInfo)


        Catch oEx As Exception
            Throw

        End Try


    End Sub

''' <summary>
''' The key members of the info object are passed to ValidaDELETE and are used for the local lookup.
''' </summary>
Public Sub Delete(ByVal objRelatorioAdmObraInfo As RelatorioAdmObraInfo)
Dim oRelatorioAdmObra As New RelatorioAdmObra()
        Try
            'Valida os dados para o DELETE
            ValidaDELETE(objRelatorioAdmObraInfo.Empresa_RelAdmObr, objRelatorioAdmObraInfo.Num_RelAdmObr, objRelatorioAdmObraInfo.Obra_RelAdmObr)

			' The base delete runs first. The block below then brings the rows held in memory into
			' line with it.
			MyBase.Delete(objRelatorioAdmObraInfo)
			
            ' When rows are loaded, the row with the same key is also removed from the loaded
            ' recordset and accepted, so the in-memory set stops showing it. Position and filter
            ' are saved before FindByPrimaryKey moves the cursor and restored after.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' A separate key-only info object is used for the search, so FindByPrimaryKey sees
                ' only the three key values and none of the other members of the caller's object.
                Dim oPKInfo as RelatorioAdmObraInfo = New RelatorioAdmObraInfo()
                oPKInfo.Empresa_RelAdmObr = objRelatorioAdmObraInfo.Empresa_RelAdmObr
                oPKInfo.Obra_RelAdmObr = objRelatorioAdmObraInfo.Obra_RelAdmObr
                oPKInfo.Num_RelAdmObr = objRelatorioAdmObraInfo.Num_RelAdmObr
                MyBase.FindByPrimaryKey(oPKInfo)
                ' A key that is absent from the loaded set leaves the local rows unchanged.
                If CType(Me.DefaultView, RecordsetClass).EOF = False Then 
                    ' Deletes only the row under the cursor, which is the row FindByPrimaryKey
                    ' landed on.
                    CType(Me.DefaultView,RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    ' Only the current row is accepted, so pending changes on every other loaded
                    ' row are left as they were.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If 
                ' Runs whether or not the key was found, so the caller's position and filter come
                ' back in both cases.
                MyBase.RestaurarPosicaoFiltro()
			End If

        Catch oEx As Exception
           Throw

        End Try

    End Sub

''' <summary>
''' Copies the current row into a new info object.
''' </summary>
Public Function GetInfoData() As RelatorioAdmObraInfo

	' Created before the check, so the method never returns Nothing.
	Dim objRelatorioAdmObraInfo As New RelatorioAdmObraInfo()

	' This is false when EOF or BOF holds, that is, when there is no current row. In that case
	' the info object is returned with all members at their defaults.
	IF Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
		' The key columns are copied first, then the rest in column order.
		objRelatorioAdmObraInfo.Empresa_RelAdmObr = Me.Empresa_RelAdmObr
		objRelatorioAdmObraInfo.Obra_RelAdmObr = Me.Obra_RelAdmObr
		objRelatorioAdmObraInfo.Num_RelAdmObr = Me.Num_RelAdmObr
		objRelatorioAdmObraInfo.Descricao_RelAdmObr = Me.Descricao_RelAdmObr
		objRelatorioAdmObraInfo.DataInicio_RelAdmObr = Me.DataInicio_RelAdmObr
		objRelatorioAdmObraInfo.DataTermino_RelAdmObr = Me.DataTermino_RelAdmObr
		objRelatorioAdmObraInfo.UsrAlt_RelAdmObr = Me.UsrAlt_RelAdmObr
		objRelatorioAdmObraInfo.DataAlt_RelAdmObr = Me.DataAlt_RelAdmObr
		' For a null Anexos, DataAprov, UsrAprov or NotaExplicativa, the info member is not
		' assigned and keeps its default.
		If Not Me.IsColumnNull("Anexos_RelAdmObr") Then
			' When the column is null, the info member is not assigned and keeps the value it was
			' constructed with.
			objRelatorioAdmObraInfo.Anexos_RelAdmObr = Me.Anexos_RelAdmObr
		End If
		objRelatorioAdmObraInfo.EmpFaturar_RelAdmObr = Me.EmpFaturar_RelAdmObr
		objRelatorioAdmObraInfo.Aprovado_RelAdmObr = Me.Aprovado_RelAdmObr
		objRelatorioAdmObraInfo.TipoCaucaoTxAdm_RelAdmObr = Me.TipoCaucaoTxAdm_RelAdmObr
		If Not Me.IsColumnNull("DataAprov_RelAdmObr") Then
			objRelatorioAdmObraInfo.DataAprov_RelAdmObr = Me.DataAprov_RelAdmObr
		End If
		If Not Me.IsColumnNull("UsrAprov_RelAdmObr") Then
			objRelatorioAdmObraInfo.UsrAprov_RelAdmObr = Me.UsrAprov_RelAdmObr
		End If
		objRelatorioAdmObraInfo.CaucaoTxAdm_RelAdmObr = Me.CaucaoTxAdm_RelAdmObr
		objRelatorioAdmObraInfo.ImpostosTxAdm_RelAdmObr = Me.ImpostosTxAdm_RelAdmObr
		objRelatorioAdmObraInfo.PorcTxAdm_RelAdmObr = Me.PorcTxAdm_RelAdmObr
		objRelatorioAdmObraInfo.TipoTxAdm_RelAdmObr = Me.TipoTxAdm_RelAdmObr
		If Not Me.IsColumnNull("NotaExplicativa_RelAdmObr") Then
			objRelatorioAdmObraInfo.NotaExplicativa_RelAdmObr = Me.NotaExplicativa_RelAdmObr
		End If

	End If

	Return objRelatorioAdmObraInfo

End Function

End Class
