' Maps the ComentFornCot table onto an ADO-backed entity. Typed and string properties read and
' write the current row's columns, LoadAll and LoadByPrimaryKey fill the rows, and the protected
' command builders give the base class INSERT, UPDATE and DELETE statements whose parameters come
' from the nested Parameters class. AddNew(info), Insert, Alter and both Delete overloads take a
' ComentFornCotInfo and run the validation helpers first; they then either copy its values into
' the loaded rows or pass it on to the base class, and GetInfoData copies the current row back
' out. Where, Aggregate and Joins are created lazily per entity and register conditions on the
' entity's Query, where they stay until their reset methods run. The five key columns must agree
' across GetPrimaryKeyFields, LoadByPrimaryKey, GetDeleteCommand and the first five appends in
' CreateParameters, and every column name is repeated in ColumnNames, ComentFornCotColumnNames,
' MyFields and the clause classes.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
''' <summary>
''' Base entity over the ComentFornCot table, keyed by Empresa_cfc, NumCot_cfc, CodForn_cfc,
''' NumCondPgto_cfc and TipoComent_cfc together. It is MustInherit, and Delete(info) creates the
''' derived ComentFornCot.
''' </summary>
Public MustInherit Class _ComentFornCot
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Stays Nothing until Where is first read and is never replaced afterwards. Every reader of
    ''' Where on this entity therefore shares one clause and its cached conditions.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Stays Nothing until Aggregate is first read and then holds the single AggregateClause for
    ''' this entity. AggregateClauseReset empties what that object has cached and registered, but
    ''' the object itself is kept.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' QuerySource is the table name used by every load and command in this class, so it is set
    ''' at construction.
    ''' </summary>
    Public Sub New()
        ' The base constructor finishes before QuerySource is set on the next line. Any base
        ' initialisation therefore runs before this class has supplied the table name.
        MyBase.New()
        ' The name is stored without brackets. LoadAll appends it bare, while LoadByPrimaryKey,
        ' GetInsertCommand and GetDeleteCommand wrap it in [ ], so the value has to be a plain
        ' table name that works in both forms.
        Me.QuerySource = "ComentFornCot"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. AddNew(info) calls MyBase.AddNew directly, not this method, so an
    ''' override of this method in a derived class is not run when rows are added through
    ''' AddNew(info).
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no condition, passing Nothing as the parameter list.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' A typed Nothing for LoadFromSql. The SELECT built on the next line has no placeholders,
        ' so nothing needs binding.
        Dim parameters As ListDictionary = Nothing
        ' The statement text has no WHERE, so every row of the table is requested. The Boolean
        ' comes straight from LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters)
    End Function

    ''' <summary>
    ''' Loads the row whose five key columns all match the arguments; the result of LoadFromSql
    ''' is returned unchanged. The argument order (CodForn, Empresa, NumCondPgto, NumCot,
    ''' TipoComent) follows GetPrimaryKeyFields, not the table's column order. Callers passing
    ''' values by position must follow the signature.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodForn_cfc As Integer, ByVal Empresa_cfc As Short, ByVal NumCondPgto_cfc As Byte, ByVal NumCot_cfc As Integer, ByVal TipoComent_cfc As Byte) As Boolean

        ' The keys of this dictionary are Parameter objects and its values are the method's
        ' arguments. ListDictionary keeps its entries in insertion order, so enumerating it
        ' follows the Add calls below.
        Dim parameters As ListDictionary = New ListDictionary()
        ' Still empty when the SELECT text is assembled a few lines down. It receives its real
        ' value only after that text exists.
        Dim wherePrimaryKey As String = ""
        ' Parameters are added in table column order (Empresa, NumCot, CodForn, NumCondPgto,
        ' TipoComent), not in argument order. Each value is stored under the Parameter object
        ' returned by the matching Parameters property.
        parameters.Add(_ComentFornCot.Parameters.Empresa_cfc, Empresa_cfc)
        ' Each argument keeps its declared width: Empresa_cfc is Short, NumCot_cfc and CodForn_cfc
        ' are Integer, and the last two are Byte. Each matches the SmallInt, Int or TinyInt type
        ' of its parameter in the Parameters class.
        parameters.Add(_ComentFornCot.Parameters.NumCot_cfc, NumCot_cfc)
        parameters.Add(_ComentFornCot.Parameters.CodForn_cfc, CodForn_cfc)
        parameters.Add(_ComentFornCot.Parameters.NumCondPgto_cfc, NumCondPgto_cfc)
        ' After this line the dictionary holds exactly five entries. Their order is the order of
        ' the first five parameters of CreateParameters and of the five appended in
        ' GetDeleteCommand.
        parameters.Add(_ComentFornCot.Parameters.TipoComent_cfc, TipoComent_cfc)
        ' The text from CriaDeclaracaoParametros comes first in the statement. The SELECT is
        ' appended after it with a leading space.
        Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The text built here ends with " WHERE " while wherePrimaryKey is still empty. The
        ' key condition is only added in the LoadFromSql call below. The statement is complete
        ' only when that later append happens, so the two steps must stay in this order.
        sql = sql & " SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
        ' The key condition text comes from the base class. It is not built from the argument
        ' list of this method.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()
        ' Example: LoadByPrimaryKey(5, 1, 2, 10, 0) fills the dictionary with Empresa 1, NumCot
        ' 10, CodForn 5, NumCondPgto 2 and TipoComent 0, in that order. The text sent is the
        ' declaration text, then " SELECT * FROM [ComentFornCot] WHERE ", then the key condition
        ' returned by GetWherePrimaryKey.
        Return MyBase.LoadFromSql(sql & wherePrimaryKey, parameters)
    End Function

    ''' <summary>
    ''' Nothing until ColumnNamesCOM is first called. From then on it holds the one names object for
    ''' this entity.
    ''' </summary>
    Private m_columnNamesCOM As ComentFornCotColumnNames

    ''' <summary>
    ''' Creates the names object on the first call and returns that same instance on every later
    ''' call.
    ''' </summary>
    Public Function ColumnNamesCOM() As ComentFornCotColumnNames
        ' A cache that is already set is returned at once. The object exposes only constant
        ' strings, so handing the same instance to several callers changes nothing for any of
        ' them.
        If Not m_columnNamesCOM Is Nothing Then Return m_columnNamesCOM
        m_columnNamesCOM = New ComentFornCotColumnNames()
        Return m_columnNamesCOM
    End Function

    ''' <summary>
    ''' Holds one ADO Field reference per column, and all of them start as Nothing. The typed
    ''' accessors pass these references to GetField.
    ''' </summary>
    Private m_fields As New MyFields()

    ''' <summary>
    ''' Typed accessors read and write through GetField, which receives both the cached Field
    ''' reference from m_fields and the column name. Int16 matches the SmallInt parameter.
    ''' </summary>
    Public Overridable Property Empresa_cfc() As System.Int16
        Get
            ' Reads the column from whichever row the cursor is on. GetInfoData tests EOF and BOF
            ' before it calls getters like this one.
            Return MyBase.GetShort(MyBase.GetField(m_fields.Empresa_cfc, "Empresa_cfc"))
        End Get
        Set(ByVal Value As System.Int16)
            ' Writes into the current row. AddNew(info) relies on this setter after it has placed
            ' the cursor on a found row or a newly added one.
            MyBase.SetShort(MyBase.GetField(m_fields.Empresa_cfc, "Empresa_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Int32 matches the Int parameter.
    ''' </summary>
    Public Overridable Property NumCot_cfc() As System.Int32
        Get
            ' The second key column in table order, but the fourth in GetPrimaryKeyFields, which
            ' lists the keys alphabetically.
            Return MyBase.GetInteger(MyBase.GetField(m_fields.NumCot_cfc, "NumCot_cfc"))
        End Get
        Set(ByVal Value As System.Int32)
            ' Int32 holds −2147483648 to 2147483647, the same range as the Int parameter. Nothing
            ' is narrowed between this setter and the command parameter.
            MyBase.SetInteger(MyBase.GetField(m_fields.NumCot_cfc, "NumCot_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The third key column in table order. It is first in GetPrimaryKeyFields and first in the
    ''' argument lists of LoadByPrimaryKey and both Delete overloads.
    ''' </summary>
    Public Overridable Property CodForn_cfc() As System.Int32
        Get
            ' GetInfoData reads this column without a null test, as it does for the other four key
            ' columns.
            Return MyBase.GetInteger(MyBase.GetField(m_fields.CodForn_cfc, "CodForn_cfc"))
        End Get
        Set(ByVal Value As System.Int32)
            ' AddNew(info) writes this value even when FindByPrimaryKey found an existing row,
            ' where the column already holds the same value.
            MyBase.SetInteger(MyBase.GetField(m_fields.CodForn_cfc, "CodForn_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Byte matches the TinyInt parameter: 0 to 255.
    ''' </summary>
    Public Overridable Property NumCondPgto_cfc() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(m_fields.NumCondPgto_cfc, "NumCondPgto_cfc"))
        End Get
        Set(ByVal Value As System.Byte)
            ' s_NumCondPgto_cfc sends text through SetByteAsString and then into this setter, so
            ' both paths end in the same SetByte call.
            MyBase.SetByte(MyBase.GetField(m_fields.NumCondPgto_cfc, "NumCondPgto_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The last key column in every ordering used in this class: table order, GetPrimaryKeyFields
    ''' and the method signatures.
    ''' </summary>
    Public Overridable Property TipoComent_cfc() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(m_fields.TipoComent_cfc, "TipoComent_cfc"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(m_fields.TipoComent_cfc, "TipoComent_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' DateTime column that may be null. AddNew(info) copies its null state instead of a
    ''' default date.
    ''' </summary>
    Public Overridable Property DtVencIni_cfc() As System.DateTime
        Get
            ' GetInfoData calls this getter only when IsColumnNull("DtVencIni_cfc") is False, so
            ' that method never reads a null date through it.
            Return MyBase.GetDateTime(MyBase.GetField(m_fields.DtVencIni_cfc, "DtVencIni_cfc"))
        End Get
        Set(ByVal Value As System.DateTime)
            ' The setter takes a non-nullable DateTime. Null can only be stored through
            ' SetColumnNull, which is what AddNew(info) and s_DtVencIni_cfc do.
            MyBase.SetDateTime(MyBase.GetField(m_fields.DtVencIni_cfc, "DtVencIni_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' One of the five data columns that AddNew(info) and GetInfoData copy by value, without a null
    ''' test. Neither method ever writes null here through SetColumnNull.
    ''' </summary>
    Public Overridable Property EfetPgtoParc_cfc() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(m_fields.EfetPgtoParc_cfc, "EfetPgtoParc_cfc"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(m_fields.EfetPgtoParc_cfc, "EfetPgtoParc_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Int16 column that may be null. AddNew(info) and GetInfoData test it for null.
    ''' </summary>
    Public Overridable Property QtdeParc_cfc() As System.Int16
        Get
            ' GetInfoData tests this column with IsColumnNull before reading it, so a null leaves
            ' the info object's QtdeParc_cfc at its default.
            Return MyBase.GetShort(MyBase.GetField(m_fields.QtdeParc_cfc, "QtdeParc_cfc"))
        End Get
        Set(ByVal Value As System.Int16)
            ' Int16 holds −32768 to 32767. s_QtdeParc_cfc converts text with SetShortAsString
            ' before the value reaches this setter.
            MyBase.SetShort(MyBase.GetField(m_fields.QtdeParc_cfc, "QtdeParc_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Handled like QtdeParc_cfc: null-tested in AddNew(info) and in GetInfoData, with a SmallInt
    ''' parameter.
    ''' </summary>
    Public Overridable Property IntevParc_cfc() As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(m_fields.IntevParc_cfc, "IntevParc_cfc"))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(MyBase.GetField(m_fields.IntevParc_cfc, "IntevParc_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' String column of up to 300 characters on the parameter side.
    ''' </summary>
    Public Overridable Property ObsPgto_cfc() As System.String
        Get
            ' Returns the column as a String. GetInfoData reads it only when the column is not
            ' null.
            Return MyBase.GetString(MyBase.GetField(m_fields.ObsPgto_cfc, "ObsPgto_cfc"))
        End Get
        Set(ByVal Value As System.String)
            ' This setter does not limit the length of the string. The 300 limit appears only on
            ' the VarChar parameter in Parameters.ObsPgto_cfc.
            MyBase.SetString(MyBase.GetField(m_fields.ObsPgto_cfc, "ObsPgto_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Handled like ObsPgto_cfc: a VarChar parameter of length 300 and null tests in both copy
    ''' methods.
    ''' </summary>
    Public Overridable Property ObsEntrega_cfc() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(m_fields.ObsEntrega_cfc, "ObsEntrega_cfc"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(m_fields.ObsEntrega_cfc, "ObsEntrega_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' A Byte column that AddNew(info) and GetInfoData test for null, unlike TemFrete_cfc, which
    ''' follows it.
    ''' </summary>
    Public Overridable Property TipoPgto_cfc() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(m_fields.TipoPgto_cfc, "TipoPgto_cfc"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(m_fields.TipoPgto_cfc, "TipoPgto_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Byte column copied without a null test in AddNew(info) and GetInfoData.
    ''' </summary>
    Public Overridable Property TemFrete_cfc() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(m_fields.TemFrete_cfc, "TemFrete_cfc"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(m_fields.TemFrete_cfc, "TemFrete_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Int32, wider than the other day and interval columns.
    ''' </summary>
    Public Overridable Property DiaIniVenc_cfc() As System.Int32
        Get
            ' Null-tested in both copy methods. Its Int parameter is declared in
            ' Parameters.DiaIniVenc_cfc.
            Return MyBase.GetInteger(MyBase.GetField(m_fields.DiaIniVenc_cfc, "DiaIniVenc_cfc"))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(m_fields.DiaIniVenc_cfc, "DiaIniVenc_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' A Byte property over a TinyInt parameter, so 0 to 255. Null-tested in both copy methods.
    ''' </summary>
    Public Overridable Property QtdeEnt_cfc() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(m_fields.QtdeEnt_cfc, "QtdeEnt_cfc"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(m_fields.QtdeEnt_cfc, "QtdeEnt_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Int16 over a SmallInt parameter. Null-tested in both copy methods.
    ''' </summary>
    Public Overridable Property IntervEnt_cfc() As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(m_fields.IntervEnt_cfc, "IntervEnt_cfc"))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(MyBase.GetField(m_fields.IntervEnt_cfc, "IntervEnt_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Copied by value, without a null test, by AddNew(info) and GetInfoData, as EfetPgtoParc_cfc
    ''' and TemFrete_cfc are.
    ''' </summary>
    Public Overridable Property TipoCarencia_cfc() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(m_fields.TipoCarencia_cfc, "TipoCarencia_cfc"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(m_fields.TipoCarencia_cfc, "TipoCarencia_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Int16 over a SmallInt parameter. Null-tested in both copy methods.
    ''' </summary>
    Public Overridable Property QtdeDiasEntr_cfc() As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(m_fields.QtdeDiasEntr_cfc, "QtdeDiasEntr_cfc"))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(MyBase.GetField(m_fields.QtdeDiasEntr_cfc, "QtdeDiasEntr_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Byte property over a column whose parameter is Bit.
    ''' </summary>
    Public Overridable Property ObsEntregaPersonalizada_cfc() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(m_fields.ObsEntregaPersonalizada_cfc, "ObsEntregaPersonalizada_cfc"))
        End Get
        Set(ByVal Value As System.Byte)
            ' This setter accepts any Byte value from 0 to 255. It does no range check before
            ' SetByte.
            MyBase.SetByte(MyBase.GetField(m_fields.ObsEntregaPersonalizada_cfc, "ObsEntregaPersonalizada_cfc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The same Byte-over-Bit pairing as ObsEntregaPersonalizada_cfc. Both copy methods handle it
    ''' without a null test.
    ''' </summary>
    Public Overridable Property ObsPgtoPersonalizada_cfc() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(m_fields.ObsPgtoPersonalizada_cfc, "ObsPgtoPersonalizada_cfc"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(m_fields.ObsPgtoPersonalizada_cfc, "ObsPgtoPersonalizada_cfc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text form of Empresa_cfc. A null column reads as an empty string, and writing an empty
    ''' string stores null. Any other text goes through SetShortAsString and then the typed
    ''' setter, so it must fit an Int16.
    ''' </summary>
    Public Overridable Property s_Empresa_cfc() As String
        Get
            ' The null test comes first, so GetShortAsString is called only for a column that
            ' holds a value.
            If IsColumnNull("Empresa_cfc") Then
                Return String.Empty
            Else
                ' The base class turns the value into text. This class adds no formatting of its
                ' own.
                Return MyBase.GetShortAsString(MyBase.GetField(m_fields.Empresa_cfc, "Empresa_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            ' The test is an exact comparison. " " and "0" are not empty and are stored as
            ' values, not as null.
            If String.Empty = value Then
                ' Marks the column null on the current row. The typed setter is not called on this
                ' branch.
                SetColumnNull("Empresa_cfc")
            Else
                ' Example: "12" goes through SetShortAsString and is then written by the
                ' Empresa_cfc setter as 12. The text "40000" cannot be represented as an Int16.
                Empresa_cfc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null mapping as s_Empresa_cfc. Other text goes through SetIntegerAsString into the
    ''' Int32 column.
    ''' </summary>
    Public Overridable Property s_NumCot_cfc() As String
        Get
            ' Writing "" and then reading gives "" back, because the column is now null and takes
            ' this branch.
            If IsColumnNull("NumCot_cfc") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(m_fields.NumCot_cfc, "NumCot_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("NumCot_cfc")
            Else
                ' Example: "1500" becomes 1500 through SetIntegerAsString and is written by the
                ' NumCot_cfc setter.
                NumCot_cfc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null mapping. Other text is converted by SetIntegerAsString into the Int32 column.
    ''' </summary>
    Public Overridable Property s_CodForn_cfc() As String
        Get
            If IsColumnNull("CodForn_cfc") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(m_fields.CodForn_cfc, "CodForn_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("CodForn_cfc")
            Else
                ' The value goes through the CodForn_cfc property, so a derived class that
                ' overrides that property also sees values written as text. The same holds for
                ' every s_ setter in this class.
                CodForn_cfc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null mapping. Other text is converted by SetByteAsString and must fit 0 to 255.
    ''' </summary>
    Public Overridable Property s_NumCondPgto_cfc() As String
        Get
            ' A null key column reads as "", so "" here cannot be told apart from an unset value.
            If IsColumnNull("NumCondPgto_cfc") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(m_fields.NumCondPgto_cfc, "NumCondPgto_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("NumCondPgto_cfc")
            Else
                ' Example: "255" fits a Byte, while "256" is outside the Byte range of 0 to 255.
                NumCondPgto_cfc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null mapping. The text value must fit a Byte.
    ''' </summary>
    Public Overridable Property s_TipoComent_cfc() As String
        Get
            If IsColumnNull("TipoComent_cfc") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(m_fields.TipoComent_cfc, "TipoComent_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("TipoComent_cfc")
            Else
                ' The converted value passes through the TipoComent_cfc setter and ends in
                ' SetByte.
                TipoComent_cfc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null mapping. Other text goes through SetDateTimeAsString, and the result is
    ''' written through DtVencIni_cfc.
    ''' </summary>
    Public Overridable Property s_DtVencIni_cfc() As String
        Get
            If IsColumnNull("DtVencIni_cfc") Then
                Return String.Empty
            Else
                ' The text format of the date comes from GetDateTimeAsString in the base class.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(m_fields.DtVencIni_cfc, "DtVencIni_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("DtVencIni_cfc")
            Else
                ' The text path and the typed path both end in the same SetDateTime call, because
                ' the converted value is assigned through DtVencIni_cfc.
                DtVencIni_cfc = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of EfetPgtoParc_cfc. Empty text stores null, a null column reads as empty, and any
    ''' other text must fit a Byte.
    ''' </summary>
    Public Overridable Property s_EfetPgtoParc_cfc() As String
        Get
            If IsColumnNull("EfetPgtoParc_cfc") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(m_fields.EfetPgtoParc_cfc, "EfetPgtoParc_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("EfetPgtoParc_cfc")
            Else
                ' This is a way to store null in a column that AddNew(info) only ever writes by
                ' value.
                EfetPgtoParc_cfc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null mapping. Other text must fit an Int16.
    ''' </summary>
    Public Overridable Property s_QtdeParc_cfc() As String
        Get
            If IsColumnNull("QtdeParc_cfc") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(m_fields.QtdeParc_cfc, "QtdeParc_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("QtdeParc_cfc")
            Else
                ' Example: "30" is stored as 30 in QtdeParc_cfc.
                QtdeParc_cfc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of IntevParc_cfc. Empty text stores null, and any other text must fit an Int16.
    ''' </summary>
    Public Overridable Property s_IntevParc_cfc() As String
        Get
            If IsColumnNull("IntevParc_cfc") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(m_fields.IntevParc_cfc, "IntevParc_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("IntevParc_cfc")
            Else
                ' Ends in the IntevParc_cfc setter, so it follows the same SetShort path as typed
                ' writes.
                IntevParc_cfc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Because an empty string maps to null, this accessor cannot store an empty but non-null
    ''' observation. The text passes through SetStringAsString before it is assigned.
    ''' </summary>
    Public Overridable Property s_ObsPgto_cfc() As String
        Get
            If IsColumnNull("ObsPgto_cfc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(m_fields.ObsPgto_cfc, "ObsPgto_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("ObsPgto_cfc")
            Else
                ' The string returned by SetStringAsString is written through the ObsPgto_cfc
                ' property.
                ObsPgto_cfc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same rule as s_ObsPgto_cfc: empty text is stored as null.
    ''' </summary>
    Public Overridable Property s_ObsEntrega_cfc() As String
        Get
            If IsColumnNull("ObsEntrega_cfc") Then
                Return String.Empty
            Else
                ' A column holding an empty string is not null, so this branch returns that empty
                ' string. It therefore reads the same as a null column.
                Return MyBase.GetStringAsString(MyBase.GetField(m_fields.ObsEntrega_cfc, "ObsEntrega_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("ObsEntrega_cfc")
            Else
                ' Non-empty text, even a single space, is stored as it is and not turned into
                ' null.
                ObsEntrega_cfc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of TipoPgto_cfc. Empty text stores null, and any other text is converted to a
    ''' Byte.
    ''' </summary>
    Public Overridable Property s_TipoPgto_cfc() As String
        Get
            If IsColumnNull("TipoPgto_cfc") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(m_fields.TipoPgto_cfc, "TipoPgto_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("TipoPgto_cfc")
            Else
                TipoPgto_cfc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of TemFrete_cfc. AddNew(info) copies this column by value only, but writing ""
    ''' here still sets it to null.
    ''' </summary>
    Public Overridable Property s_TemFrete_cfc() As String
        Get
            If IsColumnNull("TemFrete_cfc") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(m_fields.TemFrete_cfc, "TemFrete_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("TemFrete_cfc")
            Else
                TemFrete_cfc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null mapping. Other text must fit an Int32.
    ''' </summary>
    Public Overridable Property s_DiaIniVenc_cfc() As String
        Get
            ' The null test lets this getter return "" instead of calling GetIntegerAsString on an
            ' empty column.
            If IsColumnNull("DiaIniVenc_cfc") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(m_fields.DiaIniVenc_cfc, "DiaIniVenc_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("DiaIniVenc_cfc")
            Else
                ' Example: "15" is stored as 15 through SetIntegerAsString. The Int32 type accepts
                ' far larger values than the SmallInt columns near it.
                DiaIniVenc_cfc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of QtdeEnt_cfc. Empty text stores null, and any other text must fit a Byte.
    ''' </summary>
    Public Overridable Property s_QtdeEnt_cfc() As String
        Get
            If IsColumnNull("QtdeEnt_cfc") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(m_fields.QtdeEnt_cfc, "QtdeEnt_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("QtdeEnt_cfc")
            Else
                QtdeEnt_cfc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of IntervEnt_cfc. Empty text stores null, and any other text must fit an Int16.
    ''' </summary>
    Public Overridable Property s_IntervEnt_cfc() As String
        Get
            If IsColumnNull("IntervEnt_cfc") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(m_fields.IntervEnt_cfc, "IntervEnt_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("IntervEnt_cfc")
            Else
                IntervEnt_cfc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of TipoCarencia_cfc. Writing "" stores null, which AddNew(info) never does for
    ''' this column.
    ''' </summary>
    Public Overridable Property s_TipoCarencia_cfc() As String
        Get
            If IsColumnNull("TipoCarencia_cfc") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(m_fields.TipoCarencia_cfc, "TipoCarencia_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("TipoCarencia_cfc")
            Else
                TipoCarencia_cfc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of QtdeDiasEntr_cfc. Empty text stores null, and any other text must fit an Int16.
    ''' </summary>
    Public Overridable Property s_QtdeDiasEntr_cfc() As String
        Get
            If IsColumnNull("QtdeDiasEntr_cfc") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(m_fields.QtdeDiasEntr_cfc, "QtdeDiasEntr_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("QtdeDiasEntr_cfc")
            Else
                QtdeDiasEntr_cfc = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null mapping. The typed property is Byte, although the parameter for this column is
    ''' Bit.
    ''' </summary>
    Public Overridable Property s_ObsEntregaPersonalizada_cfc() As String
        Get
            If IsColumnNull("ObsEntregaPersonalizada_cfc") Then
                Return String.Empty
            Else
                ' Returns the stored Byte as text. Values written through the typed property may
                ' be anything from 0 to 255.
                Return MyBase.GetByteAsString(MyBase.GetField(m_fields.ObsEntregaPersonalizada_cfc, "ObsEntregaPersonalizada_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("ObsEntregaPersonalizada_cfc")
            Else
                ' Example: "1" is stored as 1, and "7" also fits the Byte property, because no
                ' check limits it to 0 or 1.
                ObsEntregaPersonalizada_cfc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Text form of ObsPgtoPersonalizada_cfc, with the same Byte-over-Bit pairing as
    ''' s_ObsEntregaPersonalizada_cfc.
    ''' </summary>
    Public Overridable Property s_ObsPgtoPersonalizada_cfc() As String
        Get
            If IsColumnNull("ObsPgtoPersonalizada_cfc") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(m_fields.ObsPgtoPersonalizada_cfc, "ObsPgtoPersonalizada_cfc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("ObsPgtoPersonalizada_cfc")
            Else
                ObsPgtoPersonalizada_cfc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on first read and kept for the life of the entity. Conditions stay registered
    ''' across loads until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause is built with Me, so its conditions are registered on this entity's Query
            ' under this entity's QuerySource.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            ' Returns the same object on every read, so its cached per-column conditions carry
            ' over from one read to the next.
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on first read and kept for the life of the entity. Aggregates stay registered
    ''' until AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Built with Me, so aggregate parameters go to this entity's Query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new command is created on each call, and no connection is assigned to it in this
        ' method.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sbFields As StringBuilder = New StringBuilder()
        Dim sbParameters As StringBuilder = New StringBuilder()
        ' adCmdText means CommandText is sent as an SQL statement, not taken as a table or stored
        ' procedure name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Fills cmd.Parameters with the twenty parameters. The loop below reads their names back,
        ' so this call must come before it.
        CreateParameters(cmd)
        Dim parm As UAUADODB.Parameter
        ' The column list and the placeholder list are filled in the same loop. The nth column
        ' therefore always lines up with the nth "?" and the nth parameter. ADO binds "?"
        ' markers by position, so the order set in CreateParameters is the binding order.
        For Each parm In cmd.Parameters
            ' Brackets around each column name keep the name from being taken as a keyword.
            sbFields.Append("[")
            ' Replace removes every "@" in the name, not only the leading one. Column names
            ' therefore must not contain "@".
            sbFields.Append(parm.Name.Replace("@", ""))
            sbFields.Append("],")
            ' One "?" per parameter, so the two lists always have the same count.
            sbParameters.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. With no parameters
        ' the length would be −1 and ToString would throw. CreateParameters always appends
        ' twenty, so neither list is empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbParameters.ToString(0, sbParameters.Length - 1))
        ' The command carries parameter definitions but no values. This method assigns nothing to
        ' the parameters.
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' A fresh command on each call, built in the same way as the insert command.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' The update text is sent as SQL, like the insert and the delete.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The parameters must be in the collection before GetSQLUpdate runs, because the
        ' statement text is produced from that collection.
        Me.CreateParameters(cmd)

        ' The update uses the same twenty parameters, in the same order, as the insert.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        ' The text comes entirely from GetSQLUpdate in the base class. This class shapes the
        ' update only through the parameters it supplies.
        Return cmd
    End Function

    ''' <summary>
    ''' A delete needs only the five key columns, so only their parameters are appended. They
    ''' use the same order as in LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim wherePK As StringBuilder = New StringBuilder()
        ' A fresh command on each call. Only five parameters are appended here, not the twenty
        ' from CreateParameters.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The key parameters are appended in table order. That order has to match the order in
        ' which GetWherePrimaryKey places its conditions, because the statement is bound by
        ' position.
        cmd.Parameters.Append(_ComentFornCot.Parameters.Empresa_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.NumCot_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.CodForn_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.NumCondPgto_cfc)
        ' After this line the command holds exactly five parameters, all key columns.
        cmd.Parameters.Append(_ComentFornCot.Parameters.TipoComent_cfc)
        ' The parameter text from CriaDeclaracaoParametros opens the command, and the DELETE
        ' is appended to it with +=. Assigning CommandText again after this point would
        ' discard that text.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The key condition comes from GetWherePrimaryKey, the same source LoadByPrimaryKey uses,
        ' so a delete targets the rows a key load would return.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the parameter order for both the insert and the update. The five key columns come
    ''' first in table order, then the fifteen data columns. A column missing here is missing
    ''' from both statements, because the insert column list is derived from this collection.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' The first five appends are the key columns, in the same order as in LoadByPrimaryKey and
        ' GetDeleteCommand.
        cmd.Parameters.Append(_ComentFornCot.Parameters.Empresa_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.NumCot_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.CodForn_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.NumCondPgto_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.TipoComent_cfc)
        ' The first data column. It binds to the sixth "?" of the insert.
        cmd.Parameters.Append(_ComentFornCot.Parameters.DtVencIni_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.EfetPgtoParc_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.QtdeParc_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.IntevParc_cfc)
        ' The first of the two VarChar parameters, tenth in the list.
        cmd.Parameters.Append(_ComentFornCot.Parameters.ObsPgto_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.ObsEntrega_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.TipoPgto_cfc)
        ' Thirteenth in the list. Its position is the only link between this parameter and the
        ' thirteenth "?" of the insert.
        cmd.Parameters.Append(_ComentFornCot.Parameters.TemFrete_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.DiaIniVenc_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.QtdeEnt_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.IntervEnt_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.TipoCarencia_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.QtdeDiasEntr_cfc)
        cmd.Parameters.Append(_ComentFornCot.Parameters.ObsEntregaPersonalizada_cfc)
        ' The twentieth and last parameter. Adding a column means appending it here and adding its
        ' property, its Parameters entry and its name in the names classes.
        cmd.Parameters.Append(_ComentFornCot.Parameters.ObsPgtoPersonalizada_cfc)
    End Sub

    ''' <summary>
    ''' These names must match the column names exactly. The order is alphabetical and differs
    ''' from the order of the key parameters in the commands.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Exactly five names, one per key column. A change to the key has to be made here, in
        ' LoadByPrimaryKey's parameters, in GetDeleteCommand and in the first five appends of
        ' CreateParameters together.
        Return New String() {"CodForn_cfc", "Empresa_cfc", "NumCondPgto_cfc", "NumCot_cfc", "TipoComent_cfc"}
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and then stepping forward, so the cost grows with
    ''' Index. Index is zero-based. With RowCount 5, Item(2) rewinds and calls MoveNext twice,
    ''' landing on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' The loop counter shared by both stepping branches.
        Dim i As Integer
        ' An Index at or beyond RowCount steps RowCount - 1 times, moving to the last row
        ' instead of raising an error. With RowCount 5, Item(9) calls MoveNext four times.
        If Index >= MyBase.RowCount Then
            ' Rewind first, so the count of MoveNext calls below is measured from the first row.
            Me.Rewind()
            ' The upper bound is RowCount − 2, giving RowCount − 1 steps. With RowCount 1 the loop
            ' runs from 0 to −1 and does not run at all. With RowCount 0, an Index of 0 also lands
            ' here and the loop does not run.
            For i = 0 To MyBase.RowCount - 2
                Me.MoveNext()
            Next

            ' Returns at once, so the normal stepping below never runs for an out-of-range Index.
            Return
        ElseIf Index <= 0 Then
            ' Zero and negative indexes both stop here, at the rewound position.
            Me.Rewind()

            ' Example: Item(−3) with RowCount 5 only rewinds, the same as Item(0).
            Return
        End If

        ' Reached only when 0 < Index < RowCount.
        Me.Rewind()
        ' Example: Item(3) runs i from 0 to 2, three MoveNext calls, landing on the fourth row.
        For i = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub


    ''' <summary>
    ''' Created on first read and handed to Query.SetJoins only once. Joins reached through the
    ''' proxy therefore belong to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The first read creates the proxy and hands it to the query. Later reads skip
            ' SetJoins, so the query keeps the same proxy.
            If (_joins Is Nothing) Then
                _joins = New _ComentFornCot.JoinsProxy()
                ' Registers the proxy with this entity's Query, so joins looked up through it come
                ' from that query.
                Me.Query.SetJoins(_joins)
            End If
            ' Always the same proxy object for this entity after the first read.
            Return _joins
        End Get
    End Property


    ''' <summary>
    ''' All validation goes through ValidaDadosNotNull. The Catch with a bare Throw passes the
    ''' same exception on with its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objComentFornCotInfo As ComentFornCotInfo)
        ' The Try wraps a single call, so anything ValidaDadosNotNull throws leaves this method
        ' unchanged.
        Try
            ValidaDadosNotNull(objComentFornCotInfo)
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace, where Throw ex would reset it.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Returns at once for any key values. Both Delete overloads call it before they reach the
    ''' database.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal CodForn_cfc As Integer, ByVal Empresa_cfc As Short, ByVal NumCondPgto_cfc As Byte, ByVal NumCot_cfc As Integer, ByVal TipoComent_cfc As Byte)
        Return
    End Sub
    ''' <summary>
    ''' Throws ExceptionValoresInvalidos, with an empty first argument and msgError as the
    ''' second, only when msgError is not empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objComentFornCotInfo As ComentFornCotInfo)
        ' Starts empty. It is tested against "" below, so only a non-empty message raises the
        ' exception.
        Dim msgError As String = ""
        Try


            If msgError <> "" Then
                ' ValidaDados, Insert, Alter and AddNew(info) all rethrow with a bare Throw, so
                ' this exception reaches their callers unchanged.
                Throw New ExceptionValoresInvalidos("", msgError)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the info object into the loaded rows. If rows are loaded and one already has the
    ''' same five key values, that row is overwritten in place. Otherwise a new row is appended.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objComentFornCotInfo As ComentFornCotInfo)
        Try
            ' Validation runs before any row is added or positioned, so a validation exception
            ' leaves the rows and the cursor as they were.
            ValidaDados(objComentFornCotInfo)



            ' With no rows loaded, FindByPrimaryKey is skipped and a new row is always added.
            If RowCount <> 0 Then
                ' The search moves the cursor, and its final position decides below whether the
                ' values overwrite a found row or a new one.
                FindByPrimaryKey(objComentFornCotInfo)

                ' EOF after the search means no loaded row has this key, so a new row is
                ' added. Otherwise the cursor stays on the found row, and the assignments
                ' below overwrite it.
                If Me.DefaultView.EOF Then
                    ' The new row is appended after the search failed, and the assignments below
                    ' fill it.
                    MyBase.AddNew()
                End If
            Else
                ' With RowCount 0 there is nothing to search, so a row is added straight away.
                MyBase.AddNew()
            End If

            ' The key columns are also written when an existing row was found.
            ' FindByPrimaryKey located that row by these same values, so the writes change
            ' nothing there.
            Empresa_cfc = objComentFornCotInfo.Empresa_cfc
            ' NumCot_cfc is written second, following table order rather than the argument order
            ' of LoadByPrimaryKey.
            NumCot_cfc = objComentFornCotInfo.NumCot_cfc
            CodForn_cfc = objComentFornCotInfo.CodForn_cfc
            NumCondPgto_cfc = objComentFornCotInfo.NumCondPgto_cfc
            ' After this line all five key columns of the current row equal those of the info
            ' object.
            TipoComent_cfc = objComentFornCotInfo.TipoComent_cfc
            ' Nullable columns follow the source. A null in the info object becomes a null in
            ' the row, not the info object's default value.
            If objComentFornCotInfo.IsColumnNull(objComentFornCotInfo.ColumnNames().DtVencIni_cfc) Then
                ' The column name comes from the info object's ColumnNames(). It must be the same
                ' string the entity uses, because SetColumnNull is called on Me with it.
                Me.SetColumnNull(objComentFornCotInfo.ColumnNames().DtVencIni_cfc)
            Else
                ' Reached only when the info object holds a date, so the setter never receives a
                ' value that stood for null.
                DtVencIni_cfc = objComentFornCotInfo.DtVencIni_cfc
            End If
            ' EfetPgtoParc_cfc, TemFrete_cfc, TipoCarencia_cfc, ObsEntregaPersonalizada_cfc
            ' and ObsPgtoPersonalizada_cfc are copied without a null test. They always receive
            ' the info object's value.
            EfetPgtoParc_cfc = objComentFornCotInfo.EfetPgtoParc_cfc
            ' Same pattern as DtVencIni_cfc: a null in the info object becomes a null in the row.
            If objComentFornCotInfo.IsColumnNull(objComentFornCotInfo.ColumnNames().QtdeParc_cfc) Then
                Me.SetColumnNull(objComentFornCotInfo.ColumnNames().QtdeParc_cfc)
            Else
                QtdeParc_cfc = objComentFornCotInfo.QtdeParc_cfc
            End If
            ' The null test reads from the info object, never from the current row, so a value
            ' already in a found row is replaced by null when the info object's column is null.
            If objComentFornCotInfo.IsColumnNull(objComentFornCotInfo.ColumnNames().IntevParc_cfc) Then
                Me.SetColumnNull(objComentFornCotInfo.ColumnNames().IntevParc_cfc)
            Else
                IntevParc_cfc = objComentFornCotInfo.IntevParc_cfc
            End If
            ' A null observation stays null. A present one, empty strings included, is copied
            ' through the typed setter.
            If objComentFornCotInfo.IsColumnNull(objComentFornCotInfo.ColumnNames().ObsPgto_cfc) Then
                Me.SetColumnNull(objComentFornCotInfo.ColumnNames().ObsPgto_cfc)
            Else
                ObsPgto_cfc = objComentFornCotInfo.ObsPgto_cfc
            End If
            If objComentFornCotInfo.IsColumnNull(objComentFornCotInfo.ColumnNames().ObsEntrega_cfc) Then
                Me.SetColumnNull(objComentFornCotInfo.ColumnNames().ObsEntrega_cfc)
            Else
                ObsEntrega_cfc = objComentFornCotInfo.ObsEntrega_cfc
            End If
            ' TipoPgto_cfc is null-tested, unlike TemFrete_cfc, which is copied on the line after
            ' this block.
            If objComentFornCotInfo.IsColumnNull(objComentFornCotInfo.ColumnNames().TipoPgto_cfc) Then
                Me.SetColumnNull(objComentFornCotInfo.ColumnNames().TipoPgto_cfc)
            Else
                TipoPgto_cfc = objComentFornCotInfo.TipoPgto_cfc
            End If
            ' Copied by value. If the info object's column is null, whatever its TemFrete_cfc
            ' getter returns is written.
            TemFrete_cfc = objComentFornCotInfo.TemFrete_cfc
            ' DiaIniVenc_cfc goes through the same null test as the other nullable columns.
            If objComentFornCotInfo.IsColumnNull(objComentFornCotInfo.ColumnNames().DiaIniVenc_cfc) Then
                Me.SetColumnNull(objComentFornCotInfo.ColumnNames().DiaIniVenc_cfc)
            Else
                DiaIniVenc_cfc = objComentFornCotInfo.DiaIniVenc_cfc
            End If
            If objComentFornCotInfo.IsColumnNull(objComentFornCotInfo.ColumnNames().QtdeEnt_cfc) Then
                Me.SetColumnNull(objComentFornCotInfo.ColumnNames().QtdeEnt_cfc)
            Else
                QtdeEnt_cfc = objComentFornCotInfo.QtdeEnt_cfc
            End If
            If objComentFornCotInfo.IsColumnNull(objComentFornCotInfo.ColumnNames().IntervEnt_cfc) Then
                Me.SetColumnNull(objComentFornCotInfo.ColumnNames().IntervEnt_cfc)
            Else
                IntervEnt_cfc = objComentFornCotInfo.IntervEnt_cfc
            End If
            ' Copied by value, like EfetPgtoParc_cfc and TemFrete_cfc.
            TipoCarencia_cfc = objComentFornCotInfo.TipoCarencia_cfc
            If objComentFornCotInfo.IsColumnNull(objComentFornCotInfo.ColumnNames().QtdeDiasEntr_cfc) Then
                Me.SetColumnNull(objComentFornCotInfo.ColumnNames().QtdeDiasEntr_cfc)
            Else
                QtdeDiasEntr_cfc = objComentFornCotInfo.QtdeDiasEntr_cfc
            End If
            ' The last two columns are copied by value, so any Byte from the info object reaches
            ' the Byte properties that sit over Bit parameters.
            ObsEntregaPersonalizada_cfc = objComentFornCotInfo.ObsEntregaPersonalizada_cfc
            ObsPgtoPersonalizada_cfc = objComentFornCotInfo.ObsPgtoPersonalizada_cfc

        Catch ex As Exception
            ' The exception is rethrown unchanged. A row added before the failing step stays in
            ' the rows.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validation runs first, so ExceptionValoresInvalidos stops the insert before the base
    ''' Insert is reached.
    ''' </summary>
    Public Sub Insert(ByVal objComentFornCotInfo As ComentFornCotInfo)
        Try
            ' If validation throws, MyBase.Insert is never called.
            ValidaDados(objComentFornCotInfo)

            ' What the base Insert does with the info object is decided in the base class. This
            ' method only puts validation in front of it.
            MyBase.Insert(objComentFornCotInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Validation runs first, so ExceptionValoresInvalidos stops the change before the base
    ''' Alter is reached.
    ''' </summary>
    Public Sub Alter(ByVal objComentFornCotInfo As ComentFornCotInfo)
        Try
            ' Same guard as Insert: validation, and only then the base Alter.
            ValidaDados(objComentFornCotInfo)
            MyBase.Alter(objComentFornCotInfo)
        Catch ex As Exception
            ' Rethrown unchanged, whether the exception came from validation or from the base
            ' Alter.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Builds an info object that holds only the five key values and forwards it to
    ''' Delete(info). Both overloads therefore follow the same path.
    ''' </summary>
    Public Sub Delete(ByVal CodForn_cfc As Integer, ByVal Empresa_cfc As Short, ByVal NumCondPgto_cfc As Byte, ByVal NumCot_cfc As Integer, ByVal TipoComent_cfc As Byte)

        Try
            ' Runs before the info object is built, so it sees the raw arguments.
            ValidaDELETE(CodForn_cfc, Empresa_cfc, NumCondPgto_cfc, NumCot_cfc, TipoComent_cfc)

            ' Fields other than the five keys keep the info object's defaults. Only the keys
            ' matter for the delete.
            Dim objComentFornCotInfo As New ComentFornCotInfo

            objComentFornCotInfo.Empresa_cfc = Empresa_cfc
            objComentFornCotInfo.NumCot_cfc = NumCot_cfc
            objComentFornCotInfo.CodForn_cfc = CodForn_cfc
            objComentFornCotInfo.NumCondPgto_cfc = NumCondPgto_cfc
            objComentFornCotInfo.TipoComent_cfc = TipoComent_cfc
            ' Delete(info) calls ValidaDELETE again, so key values reaching the database through
            ' this overload are checked twice.
            Delete(objComentFornCotInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Runs the base Delete with the info object. Then it removes the row with the same key, if
    ''' one exists, from the rows loaded in this entity.
    ''' </summary>
    Public Sub Delete(ByVal objComentFornCotInfo As ComentFornCotInfo)
        Dim objComentFornCot As New ComentFornCot
        Try
            ' The same check as in the key-argument overload, here fed from the info object's key
            ' fields.
            ValidaDELETE(objComentFornCotInfo.CodForn_cfc, objComentFornCotInfo.Empresa_cfc, objComentFornCotInfo.NumCondPgto_cfc, objComentFornCotInfo.NumCot_cfc, objComentFornCotInfo.TipoComent_cfc)

            ' The database delete runs first. If it throws, the local rows are left untouched and
            ' the exception goes to the Catch.
            MyBase.Delete(objComentFornCotInfo)

            ' With no rows loaded there is no local row to remove, so the search is skipped.
            If RowCount = 0 Then
                ' Returns before ArmazenarPosicaoEFiltro, so there is no saved position to restore
                ' on this path.
                Return
            End If

            ' FindByPrimaryKey moves the cursor. The position and filter are saved here and
            ' restored below, so the caller's place in the rows is kept.
            ArmazenarPosicaoEFiltro()
            ' The search uses a fresh object that carries only the five key values.
            Dim objComentFornCotInfoAUX As New ComentFornCotInfo
            ' Copies the key from the caller's object, so FindByPrimaryKey cannot be affected by
            ' the caller's non-key fields.
            objComentFornCotInfoAUX.Empresa_cfc = objComentFornCotInfo.Empresa_cfc
            objComentFornCotInfoAUX.NumCot_cfc = objComentFornCotInfo.NumCot_cfc
            objComentFornCotInfoAUX.CodForn_cfc = objComentFornCotInfo.CodForn_cfc
            objComentFornCotInfoAUX.NumCondPgto_cfc = objComentFornCotInfo.NumCondPgto_cfc
            objComentFornCotInfoAUX.TipoComent_cfc = objComentFornCotInfo.TipoComent_cfc
            ' Moves the cursor to the matching loaded row, or to EOF if no loaded row has this
            ' key.
            FindByPrimaryKey(objComentFornCotInfoAUX)
            ' EOF means the key is not among the loaded rows, and nothing is removed locally.
            If Not Me.DefaultView.EOF Then
                ' adAffectCurrent limits both the delete and the accept to the current row.
                ' Other pending changes in the rows are left untouched.
                Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                ' Accepting the deletion straight away keeps the removed row from being sent as a
                ' pending change by a later save.
                Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If

            ' Runs only when the steps above complete. An exception between
            ' ArmazenarPosicaoEFiltro and this line goes straight to the Catch.
            RestaurarPosicaoFiltro()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. With no current row, where EOF or BOF
    ''' is true, the object is returned with its default values.
    ''' </summary>
    Public Function GetInfoData() As ComentFornCotInfo
        ' A new info object on every call, so the caller owns it and later changes to the row do
        ' not reach it.
        Dim objComentFornCot As ComentFornCotInfo = New ComentFornCotInfo()

        ' The cursor must be on a row before this is called. This test excludes any position
        ' with no current row.
        If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then

            ' The five key columns are copied without a null test.
            objComentFornCot.Empresa_cfc = Me.Empresa_cfc
            objComentFornCot.NumCot_cfc = Me.NumCot_cfc
            objComentFornCot.CodForn_cfc = Me.CodForn_cfc
            objComentFornCot.NumCondPgto_cfc = Me.NumCondPgto_cfc
            ' After the key copies the info object identifies the same row as the cursor.
            objComentFornCot.TipoComent_cfc = Me.TipoComent_cfc
            ' For nullable columns the info field is assigned only when the column holds a
            ' value. A null column leaves the info field at its default.
            If Not IsColumnNull("DtVencIni_cfc") Then
                ' Example: a row with DtVencIni_cfc null leaves the info date at its default,
                ' while a row holding a date copies it.
                objComentFornCot.DtVencIni_cfc = Me.DtVencIni_cfc
            End If
            ' Copied by value, with no null test, as in AddNew(info).
            objComentFornCot.EfetPgtoParc_cfc = Me.EfetPgtoParc_cfc
            If Not IsColumnNull("QtdeParc_cfc") Then
                ' Runs only for a non-null column, mirroring the null test AddNew(info) applies in
                ' the other direction.
                objComentFornCot.QtdeParc_cfc = Me.QtdeParc_cfc
            End If
            If Not IsColumnNull("IntevParc_cfc") Then
                objComentFornCot.IntevParc_cfc = Me.IntevParc_cfc
            End If
            If Not IsColumnNull("ObsPgto_cfc") Then
                ' A null observation is left at the info default, not turned into an empty string.
                objComentFornCot.ObsPgto_cfc = Me.ObsPgto_cfc
            End If
            If Not IsColumnNull("ObsEntrega_cfc") Then
                objComentFornCot.ObsEntrega_cfc = Me.ObsEntrega_cfc
            End If
            If Not IsColumnNull("TipoPgto_cfc") Then
                objComentFornCot.TipoPgto_cfc = Me.TipoPgto_cfc
            End If
            ' Copied by value, whatever the column holds.
            objComentFornCot.TemFrete_cfc = Me.TemFrete_cfc
            If Not IsColumnNull("DiaIniVenc_cfc") Then
                ' DiaIniVenc_cfc follows the same null rule as the other nullable columns.
                objComentFornCot.DiaIniVenc_cfc = Me.DiaIniVenc_cfc
            End If
            If Not IsColumnNull("QtdeEnt_cfc") Then
                objComentFornCot.QtdeEnt_cfc = Me.QtdeEnt_cfc
            End If
            If Not IsColumnNull("IntervEnt_cfc") Then
                objComentFornCot.IntervEnt_cfc = Me.IntervEnt_cfc
            End If
            ' Copied by value, like the other columns that AddNew(info) copies without a test.
            objComentFornCot.TipoCarencia_cfc = Me.TipoCarencia_cfc
            If Not IsColumnNull("QtdeDiasEntr_cfc") Then
                objComentFornCot.QtdeDiasEntr_cfc = Me.QtdeDiasEntr_cfc
            End If
            ' The two Byte-over-Bit columns are copied by value, in the same order as in
            ' AddNew(info).
            objComentFornCot.ObsEntregaPersonalizada_cfc = Me.ObsEntregaPersonalizada_cfc
            objComentFornCot.ObsPgtoPersonalizada_cfc = Me.ObsPgtoPersonalizada_cfc
        End If
        ' Returned even when the cursor had no current row. In that case the object holds only
        ' defaults.
        Return objComentFornCot
    End Function

#Region "Parameters_Com"
    ''' <summary>
    ''' Hidden from COM. Every property read calls CriaADODBAParameter again; nothing is cached
    ''' in this class. Size 0 is used for fixed-length types, and only the two VarChar
    ''' parameters declare a length.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters


        ''' <summary>
        ''' SmallInt, matching the Int16 property: −32768 to 32767.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_cfc As UAUADODB.Parameter
            Get
                ' The name carries the @ prefix. GetInsertCommand and AddJoinCondition strip it to
                ' get the column name, so the text after @ must match the column exactly.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_cfc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int, matching the Int32 property.
        ''' </summary>
        Public Shared ReadOnly Property NumCot_cfc As UAUADODB.Parameter
            Get
                ' Int holds −2147483648 to 2147483647, the range of the Int32 property.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCot_cfc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodForn_cfc As UAUADODB.Parameter
            Get
                ' The same Int type as NumCot_cfc. These are the two key columns taken as Integer
                ' arguments by LoadByPrimaryKey and Delete.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodForn_cfc", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt, matching the Byte property: 0 to 255.
        ''' </summary>
        Public Shared ReadOnly Property NumCondPgto_cfc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCondPgto_cfc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoComent_cfc As UAUADODB.Parameter
            Get
                ' The same TinyInt type as NumCondPgto_cfc. It is the fifth and last key parameter
                ' in every command.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoComent_cfc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' DateTime, matching the DateTime property.
        ''' </summary>
        Public Shared ReadOnly Property DtVencIni_cfc As UAUADODB.Parameter
            Get
                ' SQL Server's datetime type starts at 1753, so a .NET DateTime such as
                ' DateTime.MinValue lies outside what this column can hold.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DtVencIni_cfc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EfetPgtoParc_cfc As UAUADODB.Parameter
            Get
                ' TinyInt. AddNew(info) always assigns this column by value, because it copies it
                ' without a null test.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EfetPgtoParc_cfc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeParc_cfc As UAUADODB.Parameter
            Get
                ' SmallInt, paired with the Int16 QtdeParc_cfc property and with SetShortAsString
                ' in s_QtdeParc_cfc.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeParc_cfc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IntevParc_cfc As UAUADODB.Parameter
            Get
                ' SmallInt for IntevParc_cfc. The spelling differs from IntervEnt_cfc, and each
                ' name has to match its own column as written.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IntevParc_cfc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar with a declared length of 300, shared with ObsEntrega_cfc.
        ''' </summary>
        Public Shared ReadOnly Property ObsPgto_cfc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObsPgto_cfc", SqlDbType.VarChar, 300)
            End Get
        End Property

        Public Shared ReadOnly Property ObsEntrega_cfc As UAUADODB.Parameter
            Get
                ' The same length of 300 as ObsPgto_cfc. These two are the only parameters with a
                ' nonzero size.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObsEntrega_cfc", SqlDbType.VarChar, 300)
            End Get
        End Property

        Public Shared ReadOnly Property TipoPgto_cfc As UAUADODB.Parameter
            Get
                ' TinyInt, twelfth in CreateParameters, so it binds to the twelfth "?" of the
                ' insert.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoPgto_cfc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TemFrete_cfc As UAUADODB.Parameter
            Get
                ' TinyInt, thirteenth in CreateParameters.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TemFrete_cfc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DiaIniVenc_cfc As UAUADODB.Parameter
            Get
                ' Int, while the other day and interval columns use SmallInt.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiaIniVenc_cfc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeEnt_cfc As UAUADODB.Parameter
            Get
                ' TinyInt for QtdeEnt_cfc, matching its Byte property.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeEnt_cfc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IntervEnt_cfc As UAUADODB.Parameter
            Get
                ' SmallInt, sixteenth in CreateParameters.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IntervEnt_cfc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoCarencia_cfc As UAUADODB.Parameter
            Get
                ' TinyInt, seventeenth in CreateParameters.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoCarencia_cfc", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeDiasEntr_cfc As UAUADODB.Parameter
            Get
                ' SmallInt, eighteenth in CreateParameters.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeDiasEntr_cfc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Declared Bit while the entity property is Byte. SQL Server stores any nonzero value
        ''' as 1 in a bit column.
        ''' </summary>
        Public Shared ReadOnly Property ObsEntregaPersonalizada_cfc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObsEntregaPersonalizada_cfc", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' Declared Bit behind a Byte property, like ObsEntregaPersonalizada_cfc.
        ''' </summary>
        Public Shared ReadOnly Property ObsPgtoPersonalizada_cfc As UAUADODB.Parameter
            Get
                ' The last of the twenty parameters CreateParameters appends, so it binds to the
                ' final "?" of the insert.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObsPgtoPersonalizada_cfc", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class
    ''' <summary>
    ''' COM-visible set of column names, returned by ColumnNamesCOM. It holds the same strings
    ''' as the ColumnNames constants, so the two must change together.
    ''' </summary>
    <ComClass()> Public Class ComentFornCotColumnNames

        ''' <summary>
        ''' Each getter returns a literal string that equals the matching ColumnNames constant.
        ''' Nothing ties the two together apart from the literal text.
        ''' </summary>
        Public ReadOnly Property Empresa_cfc() As String
            Get
                Return "Empresa_cfc"
            End Get
        End Property

        Public ReadOnly Property NumCot_cfc() As String
            Get
                Return "NumCot_cfc"
            End Get
        End Property

        Public ReadOnly Property CodForn_cfc() As String
            Get
                Return "CodForn_cfc"
            End Get
        End Property

        Public ReadOnly Property NumCondPgto_cfc() As String
            Get
                Return "NumCondPgto_cfc"
            End Get
        End Property

        Public ReadOnly Property TipoComent_cfc() As String
            Get
                Return "TipoComent_cfc"
            End Get
        End Property

        Public ReadOnly Property DtVencIni_cfc() As String
            Get
                ' Returns the name that AddNew(info) passes to SetColumnNull for the date column.
                Return "DtVencIni_cfc"
            End Get
        End Property

        Public ReadOnly Property EfetPgtoParc_cfc() As String
            Get
                Return "EfetPgtoParc_cfc"
            End Get
        End Property

        Public ReadOnly Property QtdeParc_cfc() As String
            Get
                Return "QtdeParc_cfc"
            End Get
        End Property

        Public ReadOnly Property IntevParc_cfc() As String
            Get
                Return "IntevParc_cfc"
            End Get
        End Property

        Public ReadOnly Property ObsPgto_cfc() As String
            Get
                Return "ObsPgto_cfc"
            End Get
        End Property

        Public ReadOnly Property ObsEntrega_cfc() As String
            Get
                Return "ObsEntrega_cfc"
            End Get
        End Property

        Public ReadOnly Property TipoPgto_cfc() As String
            Get
                Return "TipoPgto_cfc"
            End Get
        End Property

        Public ReadOnly Property TemFrete_cfc() As String
            Get
                Return "TemFrete_cfc"
            End Get
        End Property

        Public ReadOnly Property DiaIniVenc_cfc() As String
            Get
                Return "DiaIniVenc_cfc"
            End Get
        End Property

        Public ReadOnly Property QtdeEnt_cfc() As String
            Get
                Return "QtdeEnt_cfc"
            End Get
        End Property

        Public ReadOnly Property IntervEnt_cfc() As String
            Get
                Return "IntervEnt_cfc"
            End Get
        End Property

        Public ReadOnly Property TipoCarencia_cfc() As String
            Get
                Return "TipoCarencia_cfc"
            End Get
        End Property

        Public ReadOnly Property QtdeDiasEntr_cfc() As String
            Get
                Return "QtdeDiasEntr_cfc"
            End Get
        End Property

        Public ReadOnly Property ObsEntregaPersonalizada_cfc() As String
            Get
                Return "ObsEntregaPersonalizada_cfc"
            End Get
        End Property

        Public ReadOnly Property ObsPgtoPersonalizada_cfc() As String
            Get
                ' The last of the twenty name properties, in the same order as the columns in
                ' CreateParameters.
                Return "ObsPgtoPersonalizada_cfc"
            End Get
        End Property

    End Class
    ''' <summary>
    ''' The same names as compile-time constants for .NET callers. This class is hidden from
    ''' COM, so COM callers use ComentFornCotColumnNames instead.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class ColumnNames
        ''' <summary>
        ''' AddNew(info) reads its names through objComentFornCotInfo.ColumnNames(), a member of the
        ''' info class, not through this nested class.
        ''' </summary>
        Public Const Empresa_cfc As String = "Empresa_cfc"
        Public Const NumCot_cfc As String = "NumCot_cfc"
        Public Const CodForn_cfc As String = "CodForn_cfc"
        Public Const NumCondPgto_cfc As String = "NumCondPgto_cfc"
        Public Const TipoComent_cfc As String = "TipoComent_cfc"
        Public Const DtVencIni_cfc As String = "DtVencIni_cfc"
        Public Const EfetPgtoParc_cfc As String = "EfetPgtoParc_cfc"
        Public Const QtdeParc_cfc As String = "QtdeParc_cfc"
        Public Const IntevParc_cfc As String = "IntevParc_cfc"
        ''' <summary>
        ''' Also the name used for the VarChar column in the where, aggregate and join classes. All
        ''' of these copies must agree.
        ''' </summary>
        Public Const ObsPgto_cfc As String = "ObsPgto_cfc"
        Public Const ObsEntrega_cfc As String = "ObsEntrega_cfc"
        Public Const TipoPgto_cfc As String = "TipoPgto_cfc"
        Public Const TemFrete_cfc As String = "TemFrete_cfc"
        Public Const DiaIniVenc_cfc As String = "DiaIniVenc_cfc"
        Public Const QtdeEnt_cfc As String = "QtdeEnt_cfc"
        Public Const IntervEnt_cfc As String = "IntervEnt_cfc"
        Public Const TipoCarencia_cfc As String = "TipoCarencia_cfc"
        Public Const QtdeDiasEntr_cfc As String = "QtdeDiasEntr_cfc"
        Public Const ObsEntregaPersonalizada_cfc As String = "ObsEntregaPersonalizada_cfc"
        ''' <summary>
        ''' Twenty constants, one per column, matching the twenty parameters of CreateParameters.
        ''' </summary>
        Public Const ObsPgtoPersonalizada_cfc As String = "ObsPgtoPersonalizada_cfc"
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Cache of ADO Field references, one per column. Each is set and read only through its
    ''' property.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' One slot per column, each typed as an ADO Field, and all start as Nothing.
        ''' </summary>
        Private _Empresa_cfc As UAUADODB.Field
        Private _NumCot_cfc As UAUADODB.Field
        Private _CodForn_cfc As UAUADODB.Field
        Private _NumCondPgto_cfc As UAUADODB.Field
        Private _TipoComent_cfc As UAUADODB.Field
        Private _DtVencIni_cfc As UAUADODB.Field
        Private _EfetPgtoParc_cfc As UAUADODB.Field
        Private _QtdeParc_cfc As UAUADODB.Field
        Private _IntevParc_cfc As UAUADODB.Field
        Private _ObsPgto_cfc As UAUADODB.Field
        Private _ObsEntrega_cfc As UAUADODB.Field
        Private _TipoPgto_cfc As UAUADODB.Field
        Private _TemFrete_cfc As UAUADODB.Field
        Private _DiaIniVenc_cfc As UAUADODB.Field
        Private _QtdeEnt_cfc As UAUADODB.Field
        Private _IntervEnt_cfc As UAUADODB.Field
        Private _TipoCarencia_cfc As UAUADODB.Field
        Private _QtdeDiasEntr_cfc As UAUADODB.Field
        Private _ObsEntregaPersonalizada_cfc As UAUADODB.Field
        Private _ObsPgtoPersonalizada_cfc As UAUADODB.Field

        ''' <summary>
        ''' A plain get and set pair. The typed accessors pass this property to GetField together
        ''' with the column name.
        ''' </summary>
        Public Property Empresa_cfc() As UAUADODB.Field
            Get
                Return _Empresa_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_cfc = Value
            End Set
        End Property

        Public Property NumCot_cfc() As UAUADODB.Field
            Get
                Return _NumCot_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCot_cfc = Value
            End Set
        End Property

        Public Property CodForn_cfc() As UAUADODB.Field
            Get
                Return _CodForn_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodForn_cfc = Value
            End Set
        End Property

        Public Property NumCondPgto_cfc() As UAUADODB.Field
            Get
                Return _NumCondPgto_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCondPgto_cfc = Value
            End Set
        End Property

        Public Property TipoComent_cfc() As UAUADODB.Field
            Get
                Return _TipoComent_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoComent_cfc = Value
            End Set
        End Property

        Public Property DtVencIni_cfc() As UAUADODB.Field
            Get
                Return _DtVencIni_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DtVencIni_cfc = Value
            End Set
        End Property

        Public Property EfetPgtoParc_cfc() As UAUADODB.Field
            Get
                Return _EfetPgtoParc_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _EfetPgtoParc_cfc = Value
            End Set
        End Property

        Public Property QtdeParc_cfc() As UAUADODB.Field
            Get
                Return _QtdeParc_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _QtdeParc_cfc = Value
            End Set
        End Property

        Public Property IntevParc_cfc() As UAUADODB.Field
            Get
                Return _IntevParc_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IntevParc_cfc = Value
            End Set
        End Property

        Public Property ObsPgto_cfc() As UAUADODB.Field
            Get
                Return _ObsPgto_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ObsPgto_cfc = Value
            End Set
        End Property

        Public Property ObsEntrega_cfc() As UAUADODB.Field
            Get
                Return _ObsEntrega_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ObsEntrega_cfc = Value
            End Set
        End Property

        Public Property TipoPgto_cfc() As UAUADODB.Field
            Get
                Return _TipoPgto_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoPgto_cfc = Value
            End Set
        End Property

        Public Property TemFrete_cfc() As UAUADODB.Field
            Get
                Return _TemFrete_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TemFrete_cfc = Value
            End Set
        End Property

        Public Property DiaIniVenc_cfc() As UAUADODB.Field
            Get
                Return _DiaIniVenc_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DiaIniVenc_cfc = Value
            End Set
        End Property

        Public Property QtdeEnt_cfc() As UAUADODB.Field
            Get
                Return _QtdeEnt_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _QtdeEnt_cfc = Value
            End Set
        End Property

        Public Property IntervEnt_cfc() As UAUADODB.Field
            Get
                Return _IntervEnt_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IntervEnt_cfc = Value
            End Set
        End Property

        Public Property TipoCarencia_cfc() As UAUADODB.Field
            Get
                Return _TipoCarencia_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoCarencia_cfc = Value
            End Set
        End Property

        Public Property QtdeDiasEntr_cfc() As UAUADODB.Field
            Get
                Return _QtdeDiasEntr_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _QtdeDiasEntr_cfc = Value
            End Set
        End Property

        Public Property ObsEntregaPersonalizada_cfc() As UAUADODB.Field
            Get
                Return _ObsEntregaPersonalizada_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ObsEntregaPersonalizada_cfc = Value
            End Set
        End Property

        Public Property ObsPgtoPersonalizada_cfc() As UAUADODB.Field
            Get
                Return _ObsPgtoPersonalizada_cfc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ObsPgtoPersonalizada_cfc = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One WhereClause exists per entity (see Where). Each column property registers its
    ''' condition with the entity's query on first read and returns the cached one afterwards.
    ''' Reading Where.NumCot_cfc twice therefore adds one condition, not two.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' The entity is kept for the clause's whole life. Every condition reaches the query
        ''' through _entity.Query.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause. Its properties register a new condition on every read,
        ''' unlike the cached properties below. This allows two conditions on the same column,
        ''' for example both ends of a range.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Created on the first read. The cached column properties below use this object
                ' for their first registration.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property


        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off keeps the clause only to reach the clause's entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Default operand is Equal. The condition is registered against the entity's
            ''' QuerySource, so it applies to the ComentFornCot table.
            ''' </summary>
            Public ReadOnly Property Empresa_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Reading Parameters.Empresa_cfc calls CriaADODBAParameter again for this
                    ' condition. The operand starts as Equal.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("Empresa_cfc", Parameters.Empresa_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' The table name passed is the entity's QuerySource, "ComentFornCot" as set in
                    ' the constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returned so the caller can go on working with the condition. The query has
                    ' already registered this same object.
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCot_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Example: reading TearOff.NumCot_cfc twice registers two NumCot_cfc
                    ' conditions, while reading Where.NumCot_cfc twice registers one.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("NumCot_cfc", Parameters.NumCot_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CodForn_cfc", Parameters.CodForn_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCondPgto_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("NumCondPgto_cfc", Parameters.NumCondPgto_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoComent_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("TipoComent_cfc", Parameters.TipoComent_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtVencIni_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DtVencIni_cfc", Parameters.DtVencIni_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EfetPgtoParc_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("EfetPgtoParc_cfc", Parameters.EfetPgtoParc_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeParc_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("QtdeParc_cfc", Parameters.QtdeParc_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Registered under the entity's table name like every other tear-off
                    ' condition.
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntevParc_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("IntevParc_cfc", Parameters.IntevParc_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsPgto_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ObsPgto_cfc", Parameters.ObsPgto_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The VarChar parameter with length 300 goes into the condition, the same as
                    ' in the insert.
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsEntrega_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ObsEntrega_cfc", Parameters.ObsEntrega_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPgto_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("TipoPgto_cfc", Parameters.TipoPgto_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TemFrete_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("TemFrete_cfc", Parameters.TemFrete_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiaIniVenc_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DiaIniVenc_cfc", Parameters.DiaIniVenc_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeEnt_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("QtdeEnt_cfc", Parameters.QtdeEnt_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntervEnt_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("IntervEnt_cfc", Parameters.IntervEnt_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCarencia_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("TipoCarencia_cfc", Parameters.TipoCarencia_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeDiasEntr_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("QtdeDiasEntr_cfc", Parameters.QtdeDiasEntr_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsEntregaPersonalizada_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ObsEntregaPersonalizada_cfc", Parameters.ObsEntregaPersonalizada_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsPgtoPersonalizada_cfc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ObsPgtoPersonalizada_cfc", Parameters.ObsPgtoPersonalizada_cfc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The last tear-off property. Each of the twenty follows the same three steps:
                    ' build, register, return.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The clause this tear-off was built for, used only to reach its entity.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read goes through TearOff and therefore registers the condition. Later
        ''' reads return the cached object without registering it again.
        ''' </summary>
        Public ReadOnly Property Empresa_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                ' The test "Is Nothing = True" is the same as "Is Nothing".
                If _Empresa_cfc_W Is Nothing = True Then
                    ' Goes through TearOff, so the condition is registered exactly once for as
                    ' long as this cache slot stays set.
                    _Empresa_cfc_W = TearOff.Empresa_cfc
                End If
                Return _Empresa_cfc_W
            End Get
        End Property

        Public ReadOnly Property NumCot_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumCot_cfc_W Is Nothing = True Then
                    ' Later reads skip this line and return the cached condition. Changes made to
                    ' it apply to the one registered condition.
                    _NumCot_cfc_W = TearOff.NumCot_cfc
                End If
                Return _NumCot_cfc_W
            End Get
        End Property

        Public ReadOnly Property CodForn_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodForn_cfc_W Is Nothing = True Then
                    _CodForn_cfc_W = TearOff.CodForn_cfc
                End If
                Return _CodForn_cfc_W
            End Get
        End Property

        Public ReadOnly Property NumCondPgto_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumCondPgto_cfc_W Is Nothing = True Then
                    _NumCondPgto_cfc_W = TearOff.NumCondPgto_cfc
                End If
                Return _NumCondPgto_cfc_W
            End Get
        End Property

        Public ReadOnly Property TipoComent_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoComent_cfc_W Is Nothing = True Then
                    _TipoComent_cfc_W = TearOff.TipoComent_cfc
                End If
                Return _TipoComent_cfc_W
            End Get
        End Property

        Public ReadOnly Property DtVencIni_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DtVencIni_cfc_W Is Nothing = True Then
                    _DtVencIni_cfc_W = TearOff.DtVencIni_cfc
                End If
                Return _DtVencIni_cfc_W
            End Get
        End Property

        Public ReadOnly Property EfetPgtoParc_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _EfetPgtoParc_cfc_W Is Nothing = True Then
                    _EfetPgtoParc_cfc_W = TearOff.EfetPgtoParc_cfc
                End If
                Return _EfetPgtoParc_cfc_W
            End Get
        End Property

        Public ReadOnly Property QtdeParc_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _QtdeParc_cfc_W Is Nothing = True Then
                    _QtdeParc_cfc_W = TearOff.QtdeParc_cfc
                End If
                Return _QtdeParc_cfc_W
            End Get
        End Property

        Public ReadOnly Property IntevParc_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _IntevParc_cfc_W Is Nothing = True Then
                    _IntevParc_cfc_W = TearOff.IntevParc_cfc
                End If
                Return _IntevParc_cfc_W
            End Get
        End Property

        Public ReadOnly Property ObsPgto_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ObsPgto_cfc_W Is Nothing = True Then
                    _ObsPgto_cfc_W = TearOff.ObsPgto_cfc
                End If
                Return _ObsPgto_cfc_W
            End Get
        End Property

        Public ReadOnly Property ObsEntrega_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ObsEntrega_cfc_W Is Nothing = True Then
                    _ObsEntrega_cfc_W = TearOff.ObsEntrega_cfc
                End If
                Return _ObsEntrega_cfc_W
            End Get
        End Property

        Public ReadOnly Property TipoPgto_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoPgto_cfc_W Is Nothing = True Then
                    _TipoPgto_cfc_W = TearOff.TipoPgto_cfc
                End If
                Return _TipoPgto_cfc_W
            End Get
        End Property

        Public ReadOnly Property TemFrete_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TemFrete_cfc_W Is Nothing = True Then
                    _TemFrete_cfc_W = TearOff.TemFrete_cfc
                End If
                Return _TemFrete_cfc_W
            End Get
        End Property

        Public ReadOnly Property DiaIniVenc_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DiaIniVenc_cfc_W Is Nothing = True Then
                    _DiaIniVenc_cfc_W = TearOff.DiaIniVenc_cfc
                End If
                Return _DiaIniVenc_cfc_W
            End Get
        End Property

        Public ReadOnly Property QtdeEnt_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _QtdeEnt_cfc_W Is Nothing = True Then
                    _QtdeEnt_cfc_W = TearOff.QtdeEnt_cfc
                End If
                Return _QtdeEnt_cfc_W
            End Get
        End Property

        Public ReadOnly Property IntervEnt_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _IntervEnt_cfc_W Is Nothing = True Then
                    _IntervEnt_cfc_W = TearOff.IntervEnt_cfc
                End If
                Return _IntervEnt_cfc_W
            End Get
        End Property

        Public ReadOnly Property TipoCarencia_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoCarencia_cfc_W Is Nothing = True Then
                    _TipoCarencia_cfc_W = TearOff.TipoCarencia_cfc
                End If
                Return _TipoCarencia_cfc_W
            End Get
        End Property

        Public ReadOnly Property QtdeDiasEntr_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _QtdeDiasEntr_cfc_W Is Nothing = True Then
                    _QtdeDiasEntr_cfc_W = TearOff.QtdeDiasEntr_cfc
                End If
                Return _QtdeDiasEntr_cfc_W
            End Get
        End Property

        Public ReadOnly Property ObsEntregaPersonalizada_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ObsEntregaPersonalizada_cfc_W Is Nothing = True Then
                    _ObsEntregaPersonalizada_cfc_W = TearOff.ObsEntregaPersonalizada_cfc
                End If
                Return _ObsEntregaPersonalizada_cfc_W
            End Get
        End Property

        Public ReadOnly Property ObsPgtoPersonalizada_cfc() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ObsPgtoPersonalizada_cfc_W Is Nothing = True Then
                    _ObsPgtoPersonalizada_cfc_W = TearOff.ObsPgtoPersonalizada_cfc
                End If
                ' Same cache-on-first-read pattern as the other nineteen column properties.
                Return _ObsPgtoPersonalizada_cfc_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached conditions and then flushes them from the query. Without the
        ''' flush, conditions from an earlier query stay registered. Without clearing the cache,
        ''' the next read would return a parameter the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Clearing every cached slot means the next read of any column goes through TearOff
            ' again and registers a new condition.
            _Empresa_cfc_W = Nothing
            _NumCot_cfc_W = Nothing
            _CodForn_cfc_W = Nothing
            _NumCondPgto_cfc_W = Nothing
            _TipoComent_cfc_W = Nothing
            _DtVencIni_cfc_W = Nothing
            _EfetPgtoParc_cfc_W = Nothing
            _QtdeParc_cfc_W = Nothing
            _IntevParc_cfc_W = Nothing
            _ObsPgto_cfc_W = Nothing
            _ObsEntrega_cfc_W = Nothing
            _TipoPgto_cfc_W = Nothing
            _TemFrete_cfc_W = Nothing
            _DiaIniVenc_cfc_W = Nothing
            _QtdeEnt_cfc_W = Nothing
            _IntervEnt_cfc_W = Nothing
            _TipoCarencia_cfc_W = Nothing
            _QtdeDiasEntr_cfc_W = Nothing
            _ObsEntregaPersonalizada_cfc_W = Nothing
            _ObsPgtoPersonalizada_cfc_W = Nothing
            ' Flushes every where parameter the query holds, including any added directly through
            ' TearOff, not only those cached here.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache slot per column. All start as Nothing and are cleared together in
        ''' WhereClauseReset.
        ''' </summary>
        Private _Empresa_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumCot_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodForn_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumCondPgto_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoComent_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DtVencIni_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _EfetPgtoParc_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeParc_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _IntevParc_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ObsPgto_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ObsEntrega_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoPgto_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TemFrete_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DiaIniVenc_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeEnt_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _IntervEnt_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoCarencia_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _QtdeDiasEntr_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ObsEntregaPersonalizada_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ObsPgtoPersonalizada_cfc_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' Typed as BusinessEntity, so the clause uses only Query and QuerySource of the entity.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        ''' <summary>
        ''' The tear-off is created once and is not cleared by WhereClauseReset.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

    End Class

    ''' <summary>
    ''' Same pattern as WhereClause, but it registers aggregate parameters. No table name is
    ''' passed, unlike the where conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

        ''' <summary>
        ''' Keeps the entity so that aggregate parameters reach its Query.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Created on the first read and reused, like the where tear-off.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property read adds a new aggregate parameter to the query. Repeated reads
        ''' therefore add repeated aggregates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

            ''' <summary>
            ''' The tear-off keeps the clause only to reach its entity's Query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' The local is named where but holds an aggregate parameter, built from the
                    ' column name and a newly read parameter from Parameters.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("Empresa_cfc", Parameters.Empresa_cfc)
                    ' Registered on the same Query as the where conditions, but without a table
                    ' name.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCot_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumCot_cfc", Parameters.NumCot_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("CodForn_cfc", Parameters.CodForn_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCondPgto_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("NumCondPgto_cfc", Parameters.NumCondPgto_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoComent_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TipoComent_cfc", Parameters.TipoComent_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtVencIni_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DtVencIni_cfc", Parameters.DtVencIni_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EfetPgtoParc_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("EfetPgtoParc_cfc", Parameters.EfetPgtoParc_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeParc_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("QtdeParc_cfc", Parameters.QtdeParc_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntevParc_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("IntevParc_cfc", Parameters.IntevParc_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsPgto_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ObsPgto_cfc", Parameters.ObsPgto_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsEntrega_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ObsEntrega_cfc", Parameters.ObsEntrega_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPgto_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TipoPgto_cfc", Parameters.TipoPgto_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TemFrete_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TemFrete_cfc", Parameters.TemFrete_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiaIniVenc_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("DiaIniVenc_cfc", Parameters.DiaIniVenc_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeEnt_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("QtdeEnt_cfc", Parameters.QtdeEnt_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntervEnt_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("IntervEnt_cfc", Parameters.IntervEnt_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCarencia_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("TipoCarencia_cfc", Parameters.TipoCarencia_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeDiasEntr_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("QtdeDiasEntr_cfc", Parameters.QtdeDiasEntr_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsEntregaPersonalizada_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ObsEntregaPersonalizada_cfc", Parameters.ObsEntregaPersonalizada_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsPgtoPersonalizada_cfc() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter("ObsPgtoPersonalizada_cfc", Parameters.ObsPgtoPersonalizada_cfc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property Empresa_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                ' Same first-read caching as WhereClause: one registration until
                ' AggregateClauseReset.
                If _Empresa_cfc_W Is Nothing = True Then
                    ' Registers the aggregate through the tear-off and caches it, so reading again
                    ' returns this same object.
                    _Empresa_cfc_W = TearOff.Empresa_cfc
                End If
                Return _Empresa_cfc_W
            End Get
        End Property

        Public ReadOnly Property NumCot_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumCot_cfc_W Is Nothing = True Then
                    _NumCot_cfc_W = TearOff.NumCot_cfc
                End If
                Return _NumCot_cfc_W
            End Get
        End Property

        Public ReadOnly Property CodForn_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _CodForn_cfc_W Is Nothing = True Then
                    _CodForn_cfc_W = TearOff.CodForn_cfc
                End If
                Return _CodForn_cfc_W
            End Get
        End Property

        Public ReadOnly Property NumCondPgto_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumCondPgto_cfc_W Is Nothing = True Then
                    _NumCondPgto_cfc_W = TearOff.NumCondPgto_cfc
                End If
                Return _NumCondPgto_cfc_W
            End Get
        End Property

        Public ReadOnly Property TipoComent_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _TipoComent_cfc_W Is Nothing = True Then
                    _TipoComent_cfc_W = TearOff.TipoComent_cfc
                End If
                Return _TipoComent_cfc_W
            End Get
        End Property

        Public ReadOnly Property DtVencIni_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _DtVencIni_cfc_W Is Nothing = True Then
                    _DtVencIni_cfc_W = TearOff.DtVencIni_cfc
                End If
                Return _DtVencIni_cfc_W
            End Get
        End Property

        Public ReadOnly Property EfetPgtoParc_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _EfetPgtoParc_cfc_W Is Nothing = True Then
                    _EfetPgtoParc_cfc_W = TearOff.EfetPgtoParc_cfc
                End If
                Return _EfetPgtoParc_cfc_W
            End Get
        End Property

        Public ReadOnly Property QtdeParc_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _QtdeParc_cfc_W Is Nothing = True Then
                    _QtdeParc_cfc_W = TearOff.QtdeParc_cfc
                End If
                Return _QtdeParc_cfc_W
            End Get
        End Property

        Public ReadOnly Property IntevParc_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _IntevParc_cfc_W Is Nothing = True Then
                    _IntevParc_cfc_W = TearOff.IntevParc_cfc
                End If
                Return _IntevParc_cfc_W
            End Get
        End Property

        Public ReadOnly Property ObsPgto_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ObsPgto_cfc_W Is Nothing = True Then
                    _ObsPgto_cfc_W = TearOff.ObsPgto_cfc
                End If
                Return _ObsPgto_cfc_W
            End Get
        End Property

        Public ReadOnly Property ObsEntrega_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ObsEntrega_cfc_W Is Nothing = True Then
                    _ObsEntrega_cfc_W = TearOff.ObsEntrega_cfc
                End If
                Return _ObsEntrega_cfc_W
            End Get
        End Property

        Public ReadOnly Property TipoPgto_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _TipoPgto_cfc_W Is Nothing = True Then
                    _TipoPgto_cfc_W = TearOff.TipoPgto_cfc
                End If
                Return _TipoPgto_cfc_W
            End Get
        End Property

        Public ReadOnly Property TemFrete_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _TemFrete_cfc_W Is Nothing = True Then
                    _TemFrete_cfc_W = TearOff.TemFrete_cfc
                End If
                Return _TemFrete_cfc_W
            End Get
        End Property

        Public ReadOnly Property DiaIniVenc_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _DiaIniVenc_cfc_W Is Nothing = True Then
                    _DiaIniVenc_cfc_W = TearOff.DiaIniVenc_cfc
                End If
                Return _DiaIniVenc_cfc_W
            End Get
        End Property

        Public ReadOnly Property QtdeEnt_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _QtdeEnt_cfc_W Is Nothing = True Then
                    _QtdeEnt_cfc_W = TearOff.QtdeEnt_cfc
                End If
                Return _QtdeEnt_cfc_W
            End Get
        End Property

        Public ReadOnly Property IntervEnt_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _IntervEnt_cfc_W Is Nothing = True Then
                    _IntervEnt_cfc_W = TearOff.IntervEnt_cfc
                End If
                Return _IntervEnt_cfc_W
            End Get
        End Property

        Public ReadOnly Property TipoCarencia_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _TipoCarencia_cfc_W Is Nothing = True Then
                    _TipoCarencia_cfc_W = TearOff.TipoCarencia_cfc
                End If
                Return _TipoCarencia_cfc_W
            End Get
        End Property

        Public ReadOnly Property QtdeDiasEntr_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _QtdeDiasEntr_cfc_W Is Nothing = True Then
                    _QtdeDiasEntr_cfc_W = TearOff.QtdeDiasEntr_cfc
                End If
                Return _QtdeDiasEntr_cfc_W
            End Get
        End Property

        Public ReadOnly Property ObsEntregaPersonalizada_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ObsEntregaPersonalizada_cfc_W Is Nothing = True Then
                    _ObsEntregaPersonalizada_cfc_W = TearOff.ObsEntregaPersonalizada_cfc
                End If
                Return _ObsEntregaPersonalizada_cfc_W
            End Get
        End Property

        Public ReadOnly Property ObsPgtoPersonalizada_cfc() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _ObsPgtoPersonalizada_cfc_W Is Nothing = True Then
                    _ObsPgtoPersonalizada_cfc_W = TearOff.ObsPgtoPersonalizada_cfc
                End If
                Return _ObsPgtoPersonalizada_cfc_W
            End Get
        End Property

        ''' <summary>
        ''' Same rule as WhereClauseReset, for aggregates. The cache and the query's aggregate
        ''' parameters must be cleared together.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Clearing every slot means the next read of a column adds a new aggregate.
            _Empresa_cfc_W = Nothing
            _NumCot_cfc_W = Nothing
            _CodForn_cfc_W = Nothing
            _NumCondPgto_cfc_W = Nothing
            _TipoComent_cfc_W = Nothing
            _DtVencIni_cfc_W = Nothing
            _EfetPgtoParc_cfc_W = Nothing
            _QtdeParc_cfc_W = Nothing
            _IntevParc_cfc_W = Nothing
            _ObsPgto_cfc_W = Nothing
            _ObsEntrega_cfc_W = Nothing
            _TipoPgto_cfc_W = Nothing
            _TemFrete_cfc_W = Nothing
            _DiaIniVenc_cfc_W = Nothing
            _QtdeEnt_cfc_W = Nothing
            _IntervEnt_cfc_W = Nothing
            _TipoCarencia_cfc_W = Nothing
            _QtdeDiasEntr_cfc_W = Nothing
            _ObsEntregaPersonalizada_cfc_W = Nothing
            _ObsPgtoPersonalizada_cfc_W = Nothing
            ' Removes every aggregate parameter from the query, including any added only through
            ' TearOff.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' One aggregate cache slot per column, all cleared together in AggregateClauseReset.
        ''' </summary>
        Private _Empresa_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumCot_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _CodForn_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumCondPgto_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _TipoComent_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DtVencIni_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _EfetPgtoParc_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _QtdeParc_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _IntevParc_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _ObsPgto_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _ObsEntrega_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _TipoPgto_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _TemFrete_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DiaIniVenc_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _QtdeEnt_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _IntervEnt_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _TipoCarencia_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _QtdeDiasEntr_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _ObsEntregaPersonalizada_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _ObsPgtoPersonalizada_cfc_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        ''' <summary>
        ''' Created once and left in place by AggregateClauseReset.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

    End Class
#End Region

#Region "Join Clause"

    ''' <summary>
    ''' Wraps one JoinParameter of the query. Conditions are looked up by key before being
    ''' created, so repeated reads of a column return the same condition instead of adding
    ''' another.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

        ''' <summary>
        ''' Wraps a JoinParameter that JoinsProxy takes from the query's join list. Apart from its
        ''' caches, the wrapper holds no state of its own.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first read and reused. It shares the wrapped JoinParameter, so conditions
        ''' added through it land in the same collection.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is given the same JoinParameter, so both objects add conditions
                    ' to one collection.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are taken from the joined table, not from ComentFornCot.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The column is added to the join's result columns. The name is taken as it is given.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Removes every result column the join takes from its joined table.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            ' The stored conditions are cleared first, then the cache. A later column read
            ' therefore finds no stored key and creates a fresh condition.
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_cfc_J = Nothing
            Me._NumCot_cfc_J = Nothing
            Me._CodForn_cfc_J = Nothing
            Me._NumCondPgto_cfc_J = Nothing
            Me._TipoComent_cfc_J = Nothing
            Me._DtVencIni_cfc_J = Nothing
            Me._EfetPgtoParc_cfc_J = Nothing
            Me._QtdeParc_cfc_J = Nothing
            Me._IntevParc_cfc_J = Nothing
            Me._ObsPgto_cfc_J = Nothing
            Me._ObsEntrega_cfc_J = Nothing
            Me._TipoPgto_cfc_J = Nothing
            Me._TemFrete_cfc_J = Nothing
            Me._DiaIniVenc_cfc_J = Nothing
            Me._QtdeEnt_cfc_J = Nothing
            Me._IntervEnt_cfc_J = Nothing
            Me._TipoCarencia_cfc_J = Nothing
            Me._QtdeDiasEntr_cfc_J = Nothing
            Me._ObsEntregaPersonalizada_cfc_J = Nothing
            Me._ObsPgtoPersonalizada_cfc_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or finds a condition on the wrapped join for a column. When FromJoinClause is
        ''' given, the key is qualified with that clause's alias; otherwise it is the bare column
        ''' name. The operand is used only when a new condition is created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

            Dim JoinFullColumnName As String

            ' With no source clause, the key is the bare column name, the same key the TearOff
            ' properties use.
            If FromJoinClause Is Nothing Then
                ' Example: "@NumCot_cfc" becomes "NumCot_cfc". If Join.NumCot_cfc was already
                ' read, this call returns that condition, and the Operand argument is not applied.
                JoinFullColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: a FromJoinClause with alias f and "@NumCot_cfc" give the key
                ' "[f].[NumCot_cfc]", which is kept apart from the bare-name key.
                JoinFullColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim jc As Talledex.UAU.DAL.JoinCondition
            ' A condition already stored under this key is returned as it is, without any
            ' change.
            If Me._joinparameter.JoinConditions.ContainsKey(JoinFullColumnName) Then
                jc = Me._joinparameter.JoinConditions(JoinFullColumnName)
            Else
                ' A newly created condition is built with the given operand.
                jc = New Talledex.UAU.DAL.JoinCondition(JoinFullColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Stored under JoinFullColumnName, so the next call with the same key takes the
                ' lookup branch.
                Me._joinparameter.AddJoinCondition(jc)
            End If
            ' Either the found or the new condition is returned, so callers cannot tell which
            ' branch ran.
            Return jc
        End Function

        Public ReadOnly Property Empresa_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                ' An empty cache goes through TearOff, which looks up the key first. A condition
                ' added earlier by AddJoinCondition with no source clause is reused here.
                If _Empresa_cfc_J Is Nothing Then
                    ' The cache is per wrapper. A new JoinClause from JoinsProxy starts empty but
                    ' still finds this condition by its key.
                    _Empresa_cfc_J = TearOff.Empresa_cfc
                End If
                Return _Empresa_cfc_J
            End Get
        End Property

        Public ReadOnly Property NumCot_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumCot_cfc_J Is Nothing Then
                    _NumCot_cfc_J = TearOff.NumCot_cfc
                End If
                Return _NumCot_cfc_J
            End Get
        End Property

        Public ReadOnly Property CodForn_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodForn_cfc_J Is Nothing Then
                    _CodForn_cfc_J = TearOff.CodForn_cfc
                End If
                Return _CodForn_cfc_J
            End Get
        End Property

        Public ReadOnly Property NumCondPgto_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumCondPgto_cfc_J Is Nothing Then
                    _NumCondPgto_cfc_J = TearOff.NumCondPgto_cfc
                End If
                Return _NumCondPgto_cfc_J
            End Get
        End Property

        Public ReadOnly Property TipoComent_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoComent_cfc_J Is Nothing Then
                    _TipoComent_cfc_J = TearOff.TipoComent_cfc
                End If
                Return _TipoComent_cfc_J
            End Get
        End Property

        Public ReadOnly Property DtVencIni_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DtVencIni_cfc_J Is Nothing Then
                    _DtVencIni_cfc_J = TearOff.DtVencIni_cfc
                End If
                Return _DtVencIni_cfc_J
            End Get
        End Property

        Public ReadOnly Property EfetPgtoParc_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _EfetPgtoParc_cfc_J Is Nothing Then
                    _EfetPgtoParc_cfc_J = TearOff.EfetPgtoParc_cfc
                End If
                Return _EfetPgtoParc_cfc_J
            End Get
        End Property

        Public ReadOnly Property QtdeParc_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeParc_cfc_J Is Nothing Then
                    _QtdeParc_cfc_J = TearOff.QtdeParc_cfc
                End If
                Return _QtdeParc_cfc_J
            End Get
        End Property

        Public ReadOnly Property IntevParc_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _IntevParc_cfc_J Is Nothing Then
                    _IntevParc_cfc_J = TearOff.IntevParc_cfc
                End If
                Return _IntevParc_cfc_J
            End Get
        End Property

        Public ReadOnly Property ObsPgto_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ObsPgto_cfc_J Is Nothing Then
                    _ObsPgto_cfc_J = TearOff.ObsPgto_cfc
                End If
                Return _ObsPgto_cfc_J
            End Get
        End Property

        Public ReadOnly Property ObsEntrega_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ObsEntrega_cfc_J Is Nothing Then
                    _ObsEntrega_cfc_J = TearOff.ObsEntrega_cfc
                End If
                Return _ObsEntrega_cfc_J
            End Get
        End Property

        Public ReadOnly Property TipoPgto_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoPgto_cfc_J Is Nothing Then
                    _TipoPgto_cfc_J = TearOff.TipoPgto_cfc
                End If
                Return _TipoPgto_cfc_J
            End Get
        End Property

        Public ReadOnly Property TemFrete_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TemFrete_cfc_J Is Nothing Then
                    _TemFrete_cfc_J = TearOff.TemFrete_cfc
                End If
                Return _TemFrete_cfc_J
            End Get
        End Property

        Public ReadOnly Property DiaIniVenc_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DiaIniVenc_cfc_J Is Nothing Then
                    _DiaIniVenc_cfc_J = TearOff.DiaIniVenc_cfc
                End If
                Return _DiaIniVenc_cfc_J
            End Get
        End Property

        Public ReadOnly Property QtdeEnt_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeEnt_cfc_J Is Nothing Then
                    _QtdeEnt_cfc_J = TearOff.QtdeEnt_cfc
                End If
                Return _QtdeEnt_cfc_J
            End Get
        End Property

        Public ReadOnly Property IntervEnt_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _IntervEnt_cfc_J Is Nothing Then
                    _IntervEnt_cfc_J = TearOff.IntervEnt_cfc
                End If
                Return _IntervEnt_cfc_J
            End Get
        End Property

        Public ReadOnly Property TipoCarencia_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoCarencia_cfc_J Is Nothing Then
                    _TipoCarencia_cfc_J = TearOff.TipoCarencia_cfc
                End If
                Return _TipoCarencia_cfc_J
            End Get
        End Property

        Public ReadOnly Property QtdeDiasEntr_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _QtdeDiasEntr_cfc_J Is Nothing Then
                    _QtdeDiasEntr_cfc_J = TearOff.QtdeDiasEntr_cfc
                End If
                Return _QtdeDiasEntr_cfc_J
            End Get
        End Property

        Public ReadOnly Property ObsEntregaPersonalizada_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ObsEntregaPersonalizada_cfc_J Is Nothing Then
                    _ObsEntregaPersonalizada_cfc_J = TearOff.ObsEntregaPersonalizada_cfc
                End If
                Return _ObsEntregaPersonalizada_cfc_J
            End Get
        End Property

        Public ReadOnly Property ObsPgtoPersonalizada_cfc() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ObsPgtoPersonalizada_cfc_J Is Nothing Then
                    _ObsPgtoPersonalizada_cfc_J = TearOff.ObsPgtoPersonalizada_cfc
                End If
                ' Same cache pattern as the other column properties of this clause.
                Return _ObsPgtoPersonalizada_cfc_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

            ''' <summary>
            ''' Holds the same JoinParameter as the JoinClause that created it.
            ''' </summary>
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The condition key is the bare column name, and the table passed is
            ''' "ComentFornCot". A later AddJoinCondition with FromJoinClause set to Nothing and
            ''' the same parameter finds this condition.
            ''' </summary>
            Public ReadOnly Property Empresa_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' The key is the bare column name, so a condition added by AddJoinCondition
                    ' with FromJoinClause Nothing is found here.
                    If _clause.JoinConditions.ContainsKey("Empresa_cfc") Then
                        where = _clause.JoinConditions("Empresa_cfc")
                    Else
                        ' Compared with AddJoinCondition, this always uses Equal and passes
                        ' "ComentFornCot" as the last argument instead of Nothing.
                        where = New Talledex.UAU.DAL.JoinCondition("Empresa_cfc", Parameters.Empresa_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        ' Stored in the join's collection, so a later read of this property takes
                        ' the lookup branch.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCot_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumCot_cfc") Then
                        where = _clause.JoinConditions("NumCot_cfc")
                    Else
                        ' The same construction as for Empresa_cfc, with the Int parameter for
                        ' NumCot_cfc.
                        where = New Talledex.UAU.DAL.JoinCondition("NumCot_cfc", Parameters.NumCot_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodForn_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodForn_cfc") Then
                        where = _clause.JoinConditions("CodForn_cfc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("CodForn_cfc", Parameters.CodForn_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCondPgto_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumCondPgto_cfc") Then
                        where = _clause.JoinConditions("NumCondPgto_cfc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("NumCondPgto_cfc", Parameters.NumCondPgto_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoComent_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoComent_cfc") Then
                        where = _clause.JoinConditions("TipoComent_cfc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("TipoComent_cfc", Parameters.TipoComent_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtVencIni_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DtVencIni_cfc") Then
                        where = _clause.JoinConditions("DtVencIni_cfc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DtVencIni_cfc", Parameters.DtVencIni_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property EfetPgtoParc_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("EfetPgtoParc_cfc") Then
                        where = _clause.JoinConditions("EfetPgtoParc_cfc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("EfetPgtoParc_cfc", Parameters.EfetPgtoParc_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeParc_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("QtdeParc_cfc") Then
                        where = _clause.JoinConditions("QtdeParc_cfc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("QtdeParc_cfc", Parameters.QtdeParc_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntevParc_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("IntevParc_cfc") Then
                        where = _clause.JoinConditions("IntevParc_cfc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("IntevParc_cfc", Parameters.IntevParc_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsPgto_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ObsPgto_cfc") Then
                        where = _clause.JoinConditions("ObsPgto_cfc")
                    Else
                        ' Carries the VarChar parameter with length 300 into the join condition.
                        where = New Talledex.UAU.DAL.JoinCondition("ObsPgto_cfc", Parameters.ObsPgto_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsEntrega_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ObsEntrega_cfc") Then
                        where = _clause.JoinConditions("ObsEntrega_cfc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ObsEntrega_cfc", Parameters.ObsEntrega_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPgto_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoPgto_cfc") Then
                        where = _clause.JoinConditions("TipoPgto_cfc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("TipoPgto_cfc", Parameters.TipoPgto_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TemFrete_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("TemFrete_cfc") Then
                        where = _clause.JoinConditions("TemFrete_cfc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("TemFrete_cfc", Parameters.TemFrete_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiaIniVenc_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("DiaIniVenc_cfc") Then
                        where = _clause.JoinConditions("DiaIniVenc_cfc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("DiaIniVenc_cfc", Parameters.DiaIniVenc_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeEnt_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("QtdeEnt_cfc") Then
                        where = _clause.JoinConditions("QtdeEnt_cfc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("QtdeEnt_cfc", Parameters.QtdeEnt_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntervEnt_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("IntervEnt_cfc") Then
                        where = _clause.JoinConditions("IntervEnt_cfc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("IntervEnt_cfc", Parameters.IntervEnt_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCarencia_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoCarencia_cfc") Then
                        where = _clause.JoinConditions("TipoCarencia_cfc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("TipoCarencia_cfc", Parameters.TipoCarencia_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeDiasEntr_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("QtdeDiasEntr_cfc") Then
                        where = _clause.JoinConditions("QtdeDiasEntr_cfc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("QtdeDiasEntr_cfc", Parameters.QtdeDiasEntr_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsEntregaPersonalizada_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ObsEntregaPersonalizada_cfc") Then
                        where = _clause.JoinConditions("ObsEntregaPersonalizada_cfc")
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition("ObsEntregaPersonalizada_cfc", Parameters.ObsEntregaPersonalizada_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsPgtoPersonalizada_cfc() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If _clause.JoinConditions.ContainsKey("ObsPgtoPersonalizada_cfc") Then
                        where = _clause.JoinConditions("ObsPgtoPersonalizada_cfc")
                    Else
                        ' The last tear-off join property. All twenty use "ComentFornCot" as the
                        ' table argument.
                        where = New Talledex.UAU.DAL.JoinCondition("ObsPgtoPersonalizada_cfc", Parameters.ObsPgtoPersonalizada_cfc, "", WhereParameter.Operand.Equal, False, Nothing, "ComentFornCot")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter shared with the owning JoinClause.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class

        ''' <summary>
        ''' One join-condition cache slot per column, cleared by ClearJoinConditions.
        ''' </summary>
        Private _Empresa_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumCot_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CodForn_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumCondPgto_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoComent_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DtVencIni_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _EfetPgtoParc_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _QtdeParc_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _IntevParc_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ObsPgto_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ObsEntrega_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoPgto_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TemFrete_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DiaIniVenc_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _QtdeEnt_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _IntervEnt_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoCarencia_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _QtdeDiasEntr_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ObsEntregaPersonalizada_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ObsPgtoPersonalizada_cfc_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' The wrapped join. Conditions and result columns added through this clause go into it.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        ''' <summary>
        ''' Created on the first read of TearOff and left in place by ClearJoinConditions.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' Looks up joins by alias. Each lookup returns a new JoinClause wrapper, so the per-column
    ''' conditions cached in one wrapper do not carry over to the next. The conditions stored in
    ''' the underlying JoinParameter do carry over, because TearOff finds them by key.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' A known alias gives a new JoinClause on every read, so per-column caches are not shared
        ''' between two reads with the same alias.
        ''' </summary>
        Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so MyBase.Item is only called for an alias the list
                ' holds.
                If MyBase.Contains(JoinedAlias) Then
                    ' The wrapper is new, but the JoinParameter inside it is the one the query
                    ' holds.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias gives Nothing, and callers must test for it before use.
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Nothing until Joins is first read, which also registers the proxy with the Query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

End Class
