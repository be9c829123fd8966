' Exposes the rows of the Patrimonio source as an entity built on SqlClientEntity. The constructor
' sets QuerySource, and both load methods build SQL text from it and hand that text to the base
' LoadFromSql. After a load, each typed property reads or writes one column: it passes the shared
' fields holder and the column name to the base GetField, then converts with the matching base Get
' or Set helper. The s_ properties give a string view of Num_Pat, Empresa_Pat, Obra_Pat and
' NumProc_Pat, turning an empty string into a database null and a null back into an empty string.
' Because the class is MustInherit, it is only used through a derived class.
#Region "Imports statements"

Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports UAUADODB
#End Region

Partial Public MustInherit Class _Patrimonio
    Inherits SqlClientEntity

#Region "Where Clause"

#End Region

#Region "Aggregate Clause"

#End Region

#Region "SqlClauses"

    ''' <summary>
    ''' Every typed and string property below uses this holder: it passes its own member of the
    ''' holder to GetField together with the literal column name. The holder is created once, along
    ''' with the entity object.
    ''' </summary>
    Private fields As New MyFields

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Default Constructor"

    ''' <summary>
    ''' Both load methods build their SQL from QuerySource, so it is set here, before any load can
    ''' run. A derived class that assigns another value after construction changes the source that
    ''' both LoadAll and LoadByPrimaryKey query.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "Patrimonio"
    End Sub

#End Region

#Region "Clear"
    ''' <summary>
    ''' Overridable point for starting a new row. Here it only delegates to the base AddNew, so this
    ''' class assigns no column defaults of its own to the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#End Region

#Region "Copy"

#End Region

#Region "Where Clauses"

#End Region

#Region "Aggregate Clauses"

#End Region

#Region "Fill Methods"


#End Region

#Region "LoadAll By Methods"
    ''' <summary>
    ''' Loads every row and column of QuerySource with a plain text command. The Boolean result is
    ''' whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' This query binds no values, so Nothing is what LoadFromSql receives as the parameter
        ' list, not an empty ListDictionary.
        Dim listaParametros As ListDictionary = Nothing
            Dim sqlStr As String
        ' With QuerySource left at Patrimonio, the text is SELECT * FROM Patrimonio. Unlike in
        ' LoadByPrimaryKey, the name is not wrapped in square brackets here.
        sqlStr = "SELECT * FROM " & Me.QuerySource

        Return MyBase.LoadFromSql(sqlStr, listaParametros, CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region "LoadBy Methods"

#End Region

#Region "LoadByPrimaryKey Methods"
    ''' <summary>
    ''' Loads by the key Num_Pat. The value goes into a parameter list, the text made from that list
    ''' is placed in front of the SELECT, and the condition after WHERE comes from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_Pat As Integer) As Boolean

        ' A real list is needed here, unlike in LoadAll, because the key value must travel to
        ' LoadFromSql with the command.
        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim frases As String = ""
        ' The entry is keyed by the shared _Patrimonio.Parameters.Num_Pat member rather than a
        ' literal name; calling with 42 stores that member paired with 42.
        listaParametros.Add(_Patrimonio.Parameters.Num_Pat, Num_Pat)
            ' Whatever CriaDeclaracaoParametros produces from the list goes in front of the
            ' SELECT, so it precedes the WHERE condition in the final command text.
            Dim bufferParams As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

        ' frases is still an empty string at this point, so sqlStr ends right after WHERE. The
        ' condition itself is added only where the return line concatenates frases again.
        Dim sqlStr As String = bufferParams & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & frases
        ' GetWherePrimaryKey is inherited and supplies the key condition text. It is joined to
        ' sqlStr in the return line, which is the only place the condition enters the command.
        frases = Me.GetWherePrimaryKey()

        ' The final command is the prefix text, then SELECT * FROM [Patrimonio] WHERE, then the
        ' key condition. The same list is passed along, so a key of 42 reaches the command
        ' together with that text.
        Return MyBase.LoadFromSql(sqlStr & frases, listaParametros, CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region "ColumnNames - Constants"
    ''' <summary>
    ''' Backing field for ColumnNamesCOM; it stays Nothing until that function is first called.
    ''' </summary>
    Private _ColumnNamesCOM As PatrimonioColumnNames = Nothing
    ''' <summary>
    ''' Creates the PatrimonioColumnNames object on the first call, then returns that same instance
    ''' on every later call for this entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As PatrimonioColumnNames
        If _ColumnNamesCOM Is Nothing Then
            _ColumnNamesCOM = New PatrimonioColumnNames()
        End If
        Return _ColumnNamesCOM
    End Function

#End Region

#Region "Properties"
    ''' <summary>
    ''' Each typed property pairs its CLR type with the base helpers of the same kind: Int32 with
    ''' GetInteger/SetInteger, Int16 with GetShort/SetShort, and String, DateTime, Double, Byte and
    ''' Boolean with their namesakes. These getters go straight to the base helper without checking
    ''' for null; to tell a null column from a value, use IsColumnNull or an s_ wrapper.
    ''' </summary>
    Public Overridable Property Num_Pat() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_Pat, "Num_Pat"))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_Pat, "Num_Pat"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Empresa_Pat is an Int16 column, so only -32768 to 32767 fits. Assigning an Integer such as
    ''' 40000 fails when VB converts it to the Short parameter.
    ''' </summary>
    Public Overridable Property Empresa_Pat() As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Pat, "Empresa_Pat"))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_Pat, "Empresa_Pat"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns go through GetString and SetString. An empty string written here is handed to
    ''' SetString as is, whereas s_Obra_Pat turns the same empty string into a null.
    ''' </summary>
    Public Overridable Property Obra_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_Pat, "Obra_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Obra_Pat, "Obra_Pat"), Value)
        End Set
    End Property

    Public Overridable Property NumProc_Pat() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_Pat, "NumProc_Pat"))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_Pat, "NumProc_Pat"), Value)
        End Set
    End Property

    Public Overridable Property CodIns_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodIns_Pat, "CodIns_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CodIns_Pat, "CodIns_Pat"), Value)
        End Set
    End Property

    Public Overridable Property CodPat_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodPat_Pat, "CodPat_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CodPat_Pat, "CodPat_Pat"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataAquis_Pat, DataCadFurt_Pat, DataVenda_Pat, DataDescarte_Pat, DataAlt_Pat and
    ''' DataAprov_Pat all read and write through GetDateTime and SetDateTime.
    ''' </summary>
    Public Overridable Property DataAquis_Pat() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAquis_Pat, "DataAquis_Pat"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAquis_Pat, "DataAquis_Pat"), Value)
        End Set
    End Property

    ''' <summary>
    ''' PrecoLoc_Pat, ValPrecoUnit_Pat, PrecoLocImprodutivo_Pat, ValorVen_Pat, Peso_Pat, Altura_Pat
    ''' and Largura_Pat are Double. Being binary floating point, they hold a value such as 0.1 only
    ''' approximately.
    ''' </summary>
    Public Overridable Property PrecoLoc_Pat() As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PrecoLoc_Pat, "PrecoLoc_Pat"))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(fields.PrecoLoc_Pat, "PrecoLoc_Pat"), Value)
        End Set
    End Property

    Public Overridable Property CodDeprec_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodDeprec_Pat, "CodDeprec_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CodDeprec_Pat, "CodDeprec_Pat"), Value)
        End Set
    End Property

    Public Overridable Property TempoMinLoc_Pat() As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.TempoMinLoc_Pat, "TempoMinLoc_Pat"))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(MyBase.GetField(fields.TempoMinLoc_Pat, "TempoMinLoc_Pat"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Status_Pat, Anexos_Pat, IndUtilizacaoBem_pat and AprovDesap_Pat are Byte properties, so they
    ''' accept only 0 to 255; assigning -1 or 256 fails at the conversion to Byte.
    ''' </summary>
    Public Overridable Property Status_Pat() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_Pat, "Status_Pat"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_Pat, "Status_Pat"), Value)
        End Set
    End Property

    Public Overridable Property Anexos_Pat() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Pat, "Anexos_Pat"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_Pat, "Anexos_Pat"), Value)
        End Set
    End Property

    Public Overridable Property UsrFurt_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrFurt_Pat, "UsrFurt_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.UsrFurt_Pat, "UsrFurt_Pat"), Value)
        End Set
    End Property

    Public Overridable Property DataCadFurt_Pat() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCadFurt_Pat, "DataCadFurt_Pat"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCadFurt_Pat, "DataCadFurt_Pat"), Value)
        End Set
    End Property

    Public Overridable Property ObsFurt_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObsFurt_Pat, "ObsFurt_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.ObsFurt_Pat, "ObsFurt_Pat"), Value)
        End Set
    End Property

    Public Overridable Property CodMarca_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodMarca_Pat, "CodMarca_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CodMarca_Pat, "CodMarca_Pat"), Value)
        End Set
    End Property

    Public Overridable Property CapDep_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapDep_Pat, "CapDep_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CapDep_Pat, "CapDep_Pat"), Value)
        End Set
    End Property

    Public Overridable Property DataVenda_Pat() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataVenda_Pat, "DataVenda_Pat"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataVenda_Pat, "DataVenda_Pat"), Value)
        End Set
    End Property

    Public Overridable Property DataDescarte_Pat() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataDescarte_Pat, "DataDescarte_Pat"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataDescarte_Pat, "DataDescarte_Pat"), Value)
        End Set
    End Property

    Public Overridable Property UsrVenda_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrVenda_Pat, "UsrVenda_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.UsrVenda_Pat, "UsrVenda_Pat"), Value)
        End Set
    End Property

    Public Overridable Property UsrDescarte_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrDescarte_Pat, "UsrDescarte_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.UsrDescarte_Pat, "UsrDescarte_Pat"), Value)
        End Set
    End Property

    Public Overridable Property CodLocArm_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodLocArm_Pat, "CodLocArm_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CodLocArm_Pat, "CodLocArm_Pat"), Value)
        End Set
    End Property

    Public Overridable Property Complemento_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Complemento_Pat, "Complemento_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Complemento_Pat, "Complemento_Pat"), Value)
        End Set
    End Property

    Public Overridable Property CodEstCons_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodEstCons_Pat, "CodEstCons_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CodEstCons_Pat, "CodEstCons_Pat"), Value)
        End Set
    End Property

    Public Overridable Property ValPrecoUnit_Pat() As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValPrecoUnit_Pat, "ValPrecoUnit_Pat"))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValPrecoUnit_Pat, "ValPrecoUnit_Pat"), Value)
        End Set
    End Property

    Public Overridable Property CapFinal_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapFinal_Pat, "CapFinal_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.CapFinal_Pat, "CapFinal_Pat"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The literal passed to GetField spells the suffix as _pat, exactly as in the property name.
    ''' ItemEssencial_pat follows the same spelling, and any lookup by column name has to use it as
    ''' written.
    ''' </summary>
    Public Overridable Property IndUtilizacaoBem_pat() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IndUtilizacaoBem_pat, "IndUtilizacaoBem_pat"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.IndUtilizacaoBem_pat, "IndUtilizacaoBem_pat"), Value)
        End Set
    End Property

    Public Overridable Property PrecoLocImprodutivo_Pat() As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PrecoLocImprodutivo_Pat, "PrecoLocImprodutivo_Pat"))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(fields.PrecoLocImprodutivo_Pat, "PrecoLocImprodutivo_Pat"), Value)
        End Set
    End Property

    Public Overridable Property NumVen_Pat() As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVen_Pat, "NumVen_Pat"))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVen_Pat, "NumVen_Pat"), Value)
        End Set
    End Property

    Public Overridable Property ValorVen_Pat() As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorVen_Pat, "ValorVen_Pat"))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorVen_Pat, "ValorVen_Pat"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_Pat() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Pat, "DataAlt_Pat"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Pat, "DataAlt_Pat"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Pat, "UsrAlt_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_Pat, "UsrAlt_Pat"), Value)
        End Set
    End Property

    Public Overridable Property AprovDesap_Pat() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AprovDesap_Pat, "AprovDesap_Pat"))
        End Get
        Set(ByVal Value As System.Byte)
            MyBase.SetByte(MyBase.GetField(fields.AprovDesap_Pat, "AprovDesap_Pat"), Value)
        End Set
    End Property

    Public Overridable Property DataAprov_Pat() As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprov_Pat, "DataAprov_Pat"))
        End Get
        Set(ByVal Value As System.DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAprov_Pat, "DataAprov_Pat"), Value)
        End Set
    End Property

    Public Overridable Property UsrAprov_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_Pat, "UsrAprov_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.UsrAprov_Pat, "UsrAprov_Pat"), Value)
        End Set
    End Property

    Public Overridable Property Peso_Pat() As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Peso_Pat, "Peso_Pat"))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(fields.Peso_Pat, "Peso_Pat"), Value)
        End Set
    End Property

    Public Overridable Property Altura_Pat() As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Altura_Pat, "Altura_Pat"))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(fields.Altura_Pat, "Altura_Pat"), Value)
        End Set
    End Property

    Public Overridable Property Largura_Pat() As System.Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Largura_Pat, "Largura_Pat"))
        End Get
        Set(ByVal Value As System.Double)
            MyBase.SetDouble(MyBase.GetField(fields.Largura_Pat, "Largura_Pat"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Depreciar_Pat and ItemEssencial_pat are the Boolean columns, read and written through
    ''' GetBoolean and SetBoolean.
    ''' </summary>
    Public Overridable Property Depreciar_Pat() As System.Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Depreciar_Pat, "Depreciar_Pat"))
        End Get
        Set(ByVal Value As System.Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Depreciar_Pat, "Depreciar_Pat"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumMscPlc_Pat and AnoPlc_Pat, like Empresa_Pat and TempoMinLoc_Pat, use the Int16 helpers
    ''' and share that range limit.
    ''' </summary>
    Public Overridable Property NumMscPlc_Pat() As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumMscPlc_Pat, "NumMscPlc_Pat"))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(MyBase.GetField(fields.NumMscPlc_Pat, "NumMscPlc_Pat"), Value)
        End Set
    End Property

    Public Overridable Property AnoPlc_Pat() As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.AnoPlc_Pat, "AnoPlc_Pat"))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(MyBase.GetField(fields.AnoPlc_Pat, "AnoPlc_Pat"), Value)
        End Set
    End Property

    Public Overridable Property ContaPlc_Pat() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ContaPlc_Pat, "ContaPlc_Pat"))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(MyBase.GetField(fields.ContaPlc_Pat, "ContaPlc_Pat"), Value)
        End Set
    End Property

    Public Overridable Property ItemEssencial_pat() As System.Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ItemEssencial_pat, "ItemEssencial_pat"))
        End Get
        Set(ByVal Value As System.Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ItemEssencial_pat, "ItemEssencial_pat"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of Num_Pat. A null column reads as an empty string, and writing an empty string
    ''' makes the column null. Any other text is converted by SetIntegerAsString and then stored
    ''' through the typed Num_Pat property.
    ''' </summary>
    Public Overridable Property s_Num_Pat() As System.String
        Get
            ' IsColumnNull is checked first, so GetIntegerAsString is only reached when the column
            ' holds a value.
            If Me.IsColumnNull("Num_Pat") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_Pat, "Num_Pat"))
            End If
        End Get
        Set(ByVal Value As System.String)
            ' The VB = operator treats Nothing and an empty string as equal for strings, so
            ' assigning Nothing also nulls the column, not only assigning "".
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_Pat")
            Else
                ' Assigning through Me.Num_Pat rather than calling SetInteger directly means an
                ' override of Num_Pat in a derived class also sees values set from text. For
                ' example, "42" becomes 42 via SetIntegerAsString and is then set like any other
                ' Integer.
                Me.Num_Pat = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_Pat() As System.String
        Get
            If Me.IsColumnNull("Empresa_Pat") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Pat, "Empresa_Pat"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_Pat")
            Else
                ' The converted value passes through the Int16 property Empresa_Pat, so whatever
                ' SetShortAsString returns has to fit in -32768 to 32767.
                Me.Empresa_Pat = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this string column the wrapper only adds the null mapping. An empty string becomes a
    ''' null and a null reads back as an empty string, so through s_Obra_Pat the two cannot be told
    ''' apart.
    ''' </summary>
    Public Overridable Property s_Obra_Pat() As System.String
        Get
            If Me.IsColumnNull("Obra_Pat") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_Pat, "Obra_Pat"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_Pat")
            Else
                ' SetStringAsString converts the text, and the result is then stored through
                ' Obra_Pat, so any override of that property applies here too.
                Me.Obra_Pat = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same pattern as s_Num_Pat, applied to the Int32 column NumProc_Pat and the
    ''' integer string helpers.
    ''' </summary>
    Public Overridable Property s_NumProc_Pat() As System.String
        Get
            If Me.IsColumnNull("NumProc_Pat") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_Pat, "NumProc_Pat"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumProc_Pat")
            Else
                ' Writing a blank value through this wrapper clears NumProc_Pat. Reading it back
                ' afterwards returns an empty string from the IsColumnNull branch rather than a
                ' formatted number.
                Me.NumProc_Pat = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region
#Region "String Properties"

#End Region

#Region "Where Clause"
#End Region  'Where Clause

#Region "Aggregate Clause"
#End Region

#Region "SqlAccessDataSource"

#End Region    'SqlAccessDataSource

End Class
