' Maps the CampanhaDesconto table onto an entity built on SqlClientEntity, reading and writing
' each column through the base class's typed accessors. The constructor sets QuerySource, and both
' load methods select from that table. A load fills the entity through the base LoadFromSql, and
' the column properties then read and write the loaded data. Each typed property hands GetField
' its own slot in the shared fields object together with its column name, so the slot and the name
' must stay matched. For some columns, an s_ property gives a string view in which an empty string
' stands for a database null, and parsed values are routed back through the typed property.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB


Partial Public MustInherit Class _CampanhaDesconto
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one slot per column, and every typed property passes its slot here to GetField
    ''' together with the matching column name; a property that passed another column's slot would
    ''' read or write the wrong column.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Private _whereClause As WhereClause = Nothing

    Private _aggregateClause As AggregateClause = Nothing

    Private _joins As JoinsProxy = Nothing

#Region "Helper class"
    ''' <summary>
    ''' Starts as Nothing and is created only on the first call to ColumnNamesCOM, so read it
    ''' through that method, not directly.
    ''' </summary>
    Private fd As CampanhaDescontoColumnNames
#End Region

#Region "Ctor"
    ''' <summary>
    ''' The class is MustInherit, so this constructor runs only as part of building a concrete
    ''' subclass.
    ''' </summary>
    Public Sub New()
        ' Sets the table name used by LoadAll and LoadByPrimaryKey; changing it points both loads
        ' at another source.
        Me.QuerySource = "CampanhaDesconto"
    End Sub
#End Region

    ''' <summary>
    ''' Adds nothing to the base behaviour; it stays overridable, so subclasses can hook in here.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Selects every row and column of QuerySource with no filter, and returns the Boolean that
    ''' LoadFromSql gives back.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' Passes Nothing as the parameter list because the statement is plain text with no
        ' parameters; unlike LoadByPrimaryKey, the table name is not wrapped in brackets here.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads an entity's record based on its corresponding PK
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_cd As Integer) As Boolean
        ' Holds the key value under the name the base class expects, so the text built from it and
        ' the WHERE clause can refer to the same parameter.
        Dim parametros As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

        ' Only one entry is added, so a duplicate-key error from ListDictionary cannot arise here.
        parametros.Add(_CampanhaDesconto.Parameters.Num_cd, Num_cd)

        ' Builds the opening text of the statement from the parameter list, and the SELECT is
        ' appended after it, so this text must come first.
        Dim sqlQuery As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' At this point the WHERE keyword is followed only by the still-empty string; the real
        ' condition is appended after the base class supplies it.
        sqlQuery = sqlQuery + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        ' The condition comes from the base class rather than being written here, so the key
        ' column used for the lookup is whatever GetWherePrimaryKey reports.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()
        ' Runs the declarations, the SELECT and the condition as one text command with the same
        ' parameter list, and returns the Boolean that LoadFromSql gives back.
        Return MyBase.LoadFromSql(sqlQuery + wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Lazily creates the column-names helper, so the first call allocates it and every later call
    ''' returns that same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As CampanhaDescontoColumnNames
        If fd Is Nothing Then
            fd = New CampanhaDescontoColumnNames()
        End If
        Return fd
    End Function

    ''' <summary>
    ''' Typed view of the key column. Setting it writes straight to the field and does not reload
    ''' the record; use LoadByPrimaryKey to fetch by key.
    ''' </summary>
    Public Overridable Property Num_cd() As Integer
        Get
            ' To tell a null column apart from a value, read s_Num_cd instead, which checks
            ' IsColumnNull before reading.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_cd, "Num_cd"))
        End Get
        Set(ByVal Value As Integer)
            ' s_Num_cd also writes through this setter, so an override placed here applies to both
            ' paths.
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_cd, "Num_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Free-text description column, read and written through the base string accessors.
    ''' </summary>
    Public Overridable Property Descr_cd() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_cd, "Descr_cd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Descr_cd, "Descr_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The name ends in _dc rather than _cd like the other columns, and it is used as it stands in
    ''' the slot name, the column name and its s_ counterpart.
    ''' </summary>
    Public Overridable Property ConfiguracaoPorEmpresa_dc() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ConfiguracaoPorEmpresa_dc, "ConfiguracaoPorEmpresa_dc"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.ConfiguracaoPorEmpresa_dc, "ConfiguracaoPorEmpresa_dc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Read and written independently of DataTermino_cd; the entity does not check that the start
    ''' falls before the end.
    ''' </summary>
    Public Overridable Property DataInicio_cd() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataInicio_cd, "DataInicio_cd"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataInicio_cd, "DataInicio_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Pairs with DataInicio_cd, and no ordering between the two is enforced here.
    ''' </summary>
    Public Overridable Property DataTermino_cd() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataTermino_cd, "DataTermino_cd"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataTermino_cd, "DataTermino_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Set it through s_DataCad_cd with an empty string to store a null instead of a date.
    ''' </summary>
    Public Overridable Property DataCad_cd() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_cd, "DataCad_cd"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_cd, "DataCad_cd"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_cd() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_cd, "UsrCad_cd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_cd, "UsrCad_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as Integer, so s_AtInat_cd parses its text as an integer, not as a Boolean.
    ''' </summary>
    Public Overridable Property AtInat_cd() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.AtInat_cd, "AtInat_cd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.AtInat_cd, "AtInat_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed, so the typed setter only accepts 0 to 255; for example, 3 fits but 300 cannot be
    ''' passed in as a Byte.
    ''' </summary>
    Public Overridable Property TipoDesconto_cd() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoDesconto_cd, "TipoDesconto_cd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoDesconto_cd, "TipoDesconto_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int16-typed, with a range of -32768 to 32767.
    ''' </summary>
    Public Overridable Property QtdeParcelasSemAtraso_cd() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.QtdeParcelasSemAtraso_cd, "QtdeParcelasSemAtraso_cd"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.QtdeParcelasSemAtraso_cd, "QtdeParcelasSemAtraso_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed like TipoDesconto_cd, and its string form goes through the byte conversion
    ''' helpers.
    ''' </summary>
    Public Overridable Property Anexos_cd() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_cd, "Anexos_cd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_cd, "Anexos_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Kept separately from DataInicio_cd and DataTermino_cd; each of the three date pairs is its
    ''' own column.
    ''' </summary>
    Public Overridable Property DataInicioVenda_cd() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataInicioVenda_cd, "DataInicioVenda_cd"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataInicioVenda_cd, "DataInicioVenda_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' No string counterpart is declared for this column, so setting a null goes through the base
    ''' class, not a property here.
    ''' </summary>
    Public Overridable Property DataTerminoVenda_cd() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataTerminoVenda_cd, "DataTerminoVenda_cd"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataTerminoVenda_cd, "DataTerminoVenda_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int16-typed column read through GetShort.
    ''' </summary>
    Public Overridable Property QtdeParcelasRec_cd() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.QtdeParcelasRec_cd, "QtdeParcelasRec_cd"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.QtdeParcelasRec_cd, "QtdeParcelasRec_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double-typed, so fractional values such as 150.75 are kept as a binary floating-point
    ''' number.
    ''' </summary>
    Public Overridable Property ValMinimoRecebimento_cd() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValMinimoRecebimento_cd, "ValMinimoRecebimento_cd"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValMinimoRecebimento_cd, "ValMinimoRecebimento_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Lower bound of a pair with InadimplenciaFinal_cd; the entity does not check that this value
    ''' is at most the final one.
    ''' </summary>
    Public Overridable Property InadimplenciaInicial_cd() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.InadimplenciaInicial_cd, "InadimplenciaInicial_cd"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.InadimplenciaInicial_cd, "InadimplenciaInicial_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Upper bound of the pair started by InadimplenciaInicial_cd, stored with no cross-check.
    ''' </summary>
    Public Overridable Property InadimplenciaFinal_cd() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.InadimplenciaFinal_cd, "InadimplenciaFinal_cd"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.InadimplenciaFinal_cd, "InadimplenciaFinal_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed column, limited to 0 to 255 by its type.
    ''' </summary>
    Public Overridable Property TipoFaixa_cd() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoFaixa_cd, "TipoFaixa_cd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoFaixa_cd, "TipoFaixa_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column read through GetBoolean; PontuaAtrasadas_cd below follows the same pattern.
    ''' </summary>
    Public Overridable Property PontuaSemAntecipacao_cd() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.PontuaSemAntecipacao_cd, "PontuaSemAntecipacao_cd"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.PontuaSemAntecipacao_cd, "PontuaSemAntecipacao_cd"), Value)
        End Set
    End Property

    Public Overridable Property PontuaAtrasadas_cd() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.PontuaAtrasadas_cd, "PontuaAtrasadas_cd"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.PontuaAtrasadas_cd, "PontuaAtrasadas_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as a Double as given; nothing here scales it or limits it to 0 to 100.
    ''' </summary>
    Public Overridable Property PorcentagemDesconto_cd() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcentagemDesconto_cd, "PorcentagemDesconto_cd"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcentagemDesconto_cd, "PorcentagemDesconto_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int16-typed column read through GetShort.
    ''' </summary>
    Public Overridable Property DescontarQualParcela_cd() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.DescontarQualParcela_cd, "DescontarQualParcela_cd"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.DescontarQualParcela_cd, "DescontarQualParcela_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Start of a pair with VencimentoParcelaFim_cd, and each is written independently.
    ''' </summary>
    Public Overridable Property VencimentoParcelaInicio_cd() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.VencimentoParcelaInicio_cd, "VencimentoParcelaInicio_cd"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.VencimentoParcelaInicio_cd, "VencimentoParcelaInicio_cd"), Value)
        End Set
    End Property

    Public Overridable Property VencimentoParcelaFim_cd() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.VencimentoParcelaFim_cd, "VencimentoParcelaFim_cd"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.VencimentoParcelaFim_cd, "VencimentoParcelaFim_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Start of a pair with DiasDeAdimplenciaFim_cd, both Int16 and not cross-checked.
    ''' </summary>
    Public Overridable Property DiasDeAdimplenciaInicio_cd() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.DiasDeAdimplenciaInicio_cd, "DiasDeAdimplenciaInicio_cd"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.DiasDeAdimplenciaInicio_cd, "DiasDeAdimplenciaInicio_cd"), Value)
        End Set
    End Property

    Public Overridable Property DiasDeAdimplenciaFim_cd() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.DiasDeAdimplenciaFim_cd, "DiasDeAdimplenciaFim_cd"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.DiasDeAdimplenciaFim_cd, "DiasDeAdimplenciaFim_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed rather than Boolean, so any value from 0 to 255 can be stored.
    ''' </summary>
    Public Overridable Property AdimplenciaSoEmParcDaCampanha_cd() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.AdimplenciaSoEmParcDaCampanha_cd, "AdimplenciaSoEmParcDaCampanha_cd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.AdimplenciaSoEmParcDaCampanha_cd, "AdimplenciaSoEmParcDaCampanha_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Start of a pair with QtdParcInadimplenteFim_cd, both Int16.
    ''' </summary>
    Public Overridable Property QtdParcInadimplenteInicio_cd() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.QtdParcInadimplenteInicio_cd, "QtdParcInadimplenteInicio_cd"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.QtdParcInadimplenteInicio_cd, "QtdParcInadimplenteInicio_cd"), Value)
        End Set
    End Property

    Public Overridable Property QtdParcInadimplenteFim_cd() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.QtdParcInadimplenteFim_cd, "QtdParcInadimplenteFim_cd"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.QtdParcInadimplenteFim_cd, "QtdParcInadimplenteFim_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed like AdimplenciaSoEmParcDaCampanha_cd, not Boolean.
    ''' </summary>
    Public Overridable Property InadimplenciaSoEmParcDaCampanha_cd() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.InadimplenciaSoEmParcDaCampanha_cd, "InadimplenciaSoEmParcDaCampanha_cd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.InadimplenciaSoEmParcDaCampanha_cd, "InadimplenciaSoEmParcDaCampanha_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed column read through GetByte.
    ''' </summary>
    Public Overridable Property PendAprov_cd() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.PendAprov_cd, "PendAprov_cd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.PendAprov_cd, "PendAprov_cd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of Num_cd: a null column reads as String.Empty, and assigning an empty string
    ''' stores a null.
    ''' </summary>
    Public Overridable Property s_Num_cd() As String
        Get
            ' Checks for null before reading, so the typed getter is never reached for a null
            ' column.
            If MyBase.IsColumnNull("Num_cd") Then
                Return String.Empty
            Else
                ' Formats the integer through the base helper; for example, a stored 42 comes back
                ' as "42".
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_cd, "Num_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to an empty string, so assigning Nothing
            ' also stores a null.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_cd")
            Else
                ' Parses the text and then goes through the typed Num_cd setter, so "42" ends up
                ' as the integer 42 by the same path as a direct assignment.
                Me.Num_cd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same null-as-empty rule means a real empty description cannot be stored through this
    ''' property; assigning "" always stores a null.
    ''' </summary>
    Public Overridable Property s_Descr_cd() As String
        Get
            If MyBase.IsColumnNull("Descr_cd") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_cd, "Descr_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Descr_cd")
            Else
                Me.Descr_cd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of ConfiguracaoPorEmpresa_dc, with an empty string mapped to null.
    ''' </summary>
    Public Overridable Property s_ConfiguracaoPorEmpresa_dc() As String
        Get
            If MyBase.IsColumnNull("ConfiguracaoPorEmpresa_dc") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.ConfiguracaoPorEmpresa_dc, "ConfiguracaoPorEmpresa_dc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ConfiguracaoPorEmpresa_dc")
            Else
                ' The text is turned into a Boolean by the base SetBooleanAsString before it
                ' reaches the typed setter.
                Me.ConfiguracaoPorEmpresa_dc = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A null start date reads as an empty string rather than a default date.
    ''' </summary>
    Public Overridable Property s_DataInicio_cd() As String
        Get
            If MyBase.IsColumnNull("DataInicio_cd") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataInicio_cd, "DataInicio_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataInicio_cd")
            Else
                ' The text is parsed by SetDateTimeAsString, so the accepted date formats are
                ' those that helper handles.
                Me.DataInicio_cd = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataTermino_cd() As String
        Get
            If MyBase.IsColumnNull("DataTermino_cd") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataTermino_cd, "DataTermino_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataTermino_cd")
            Else
                Me.DataTermino_cd = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_cd() As String
        Get
            If MyBase.IsColumnNull("DataCad_cd") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_cd, "DataCad_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_cd")
            Else
                Me.DataCad_cd = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same rule as s_Descr_cd: an empty user name cannot be stored, only a null.
    ''' </summary>
    Public Overridable Property s_UsrCad_cd() As String
        Get
            If MyBase.IsColumnNull("UsrCad_cd") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_cd, "UsrCad_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_cd")
            Else
                Me.UsrCad_cd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Although the name may suggest a flag, the value goes through the integer helpers, so "1"
    ''' stores 1.
    ''' </summary>
    Public Overridable Property s_AtInat_cd() As String
        Get
            If MyBase.IsColumnNull("AtInat_cd") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.AtInat_cd, "AtInat_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AtInat_cd")
            Else
                Me.AtInat_cd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of TipoDesconto_cd, with an empty string mapped to null.
    ''' </summary>
    Public Overridable Property s_TipoDesconto_cd() As String
        Get
            If MyBase.IsColumnNull("TipoDesconto_cd") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoDesconto_cd, "TipoDesconto_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoDesconto_cd")
            Else
                ' The text is parsed as a Byte before assignment, so the stored value stays within
                ' 0 to 255.
                Me.TipoDesconto_cd = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of an Int16 column through the short helpers.
    ''' </summary>
    Public Overridable Property s_QtdeParcelasSemAtraso_cd() As String
        Get
            If MyBase.IsColumnNull("QtdeParcelasSemAtraso_cd") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.QtdeParcelasSemAtraso_cd, "QtdeParcelasSemAtraso_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("QtdeParcelasSemAtraso_cd")
            Else
                Me.QtdeParcelasSemAtraso_cd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of Anexos_cd, using the same byte helpers as s_TipoDesconto_cd.
    ''' </summary>
    Public Overridable Property s_Anexos_cd() As String
        Get
            If MyBase.IsColumnNull("Anexos_cd") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_cd, "Anexos_cd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Anexos_cd")
            Else
                ' The parsed byte goes through the overridable Anexos_cd setter, in the same way
                ' as the other s_ setters.
                Me.Anexos_cd = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


End Class
