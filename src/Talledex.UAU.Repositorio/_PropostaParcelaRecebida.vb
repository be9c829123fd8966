' Maps rows of the PropostaParcelaRecebida table onto a SqlClientEntity subclass. The constructor
' sets QuerySource to the table name, and both load methods build their SELECT from that value
' before handing the text to the base LoadFromSql as an adCmdText command. Once a row is loaded or
' AddNew has run, the typed properties read and write its columns through the base class
' accessors. Each property pairs a member of the private MyFields instance with the literal column
' name. The class is MustInherit and Partial, so it is used through a derived type, and its
' Overridable properties let that type change how a column is read or written.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Encapsulates the 'PropostaParcelaRecebida' table
''' </summary>
Public MustInherit Partial Class _PropostaParcelaRecebida
    Inherits SqlClientEntity

#Region "Private Members"
''' <summary>
''' Every property below passes the matching member of this MyFields instance to GetField together
''' with the column name, so the field member and the name string must stay in step when a column is
''' added or renamed.
''' </summary>
Private fields As New MyFields()
Private _whereClause As WhereClause = Nothing
Private _aggregateClause As AggregateClause = Nothing
Private _joins As JoinsProxy = Nothing
''' <summary>
''' Stays Nothing until ColumnNamesCOM first runs, and afterwards holds the one instance that call
''' hands out.
''' </summary>
Private _columnNames As PropostaParcelaRecebidaColumnNames
#End Region

    ''' <summary>
    ''' QuerySource must be set before any load, because LoadAll and LoadByPrimaryKey concatenate it
    ''' into their SQL, so changing it here redirects both queries.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "PropostaParcelaRecebida"
    End Sub

    ''' <summary>
    ''' Delegates straight to the base entity and adds no defaults of its own, so a new row's
    ''' columns start with whatever the base class gives them.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub


    ''' <summary>
    ''' Loads every row of QuerySource with no filter and no parameters, and returns whatever
    ''' Boolean LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

        ' QuerySource is appended without brackets here, unlike in LoadByPrimaryKey, so with the
        ' default source the text is SELECT * FROM PropostaParcelaRecebida.
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row whose key column Num_ppr equals the argument, which is passed as a named
    ''' parameter rather than written into the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_ppr As Int64) As Boolean

        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
Dim p_strWhere As String = ""

        ' The key is stored under the name from the Parameters member, so the same dictionary
        ' feeds both the declaration prefix and LoadFromSql.
        parameters.Add(_PropostaParcelaRecebida.Parameters.Num_ppr, Num_ppr)

' The declaration text is built from the parameter dictionary and placed ahead of the SELECT, so
' the statement sent is the declarations followed by the query.
Dim declaracaoParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
' p_strWhere is still empty here, so strSql ends with "WHERE " and the key condition arrives only
' through the append below; moving that assignment above this line would put the condition into
' the text twice.
Dim strSql As String = declaracaoParametros + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + p_strWhere

' The primary-key condition comes from the base class rather than being written in this method.
p_strWhere = Me.GetWherePrimaryKey()
strSql += p_strWhere
		
        ' The dictionary passed here is the same one the declaration prefix was built from.
        Return MyBase.LoadFromSql(strSql, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#Region "ColumnNames"
    ''' <summary>
    ''' Creates the column-name holder on the first call and caches it in _columnNames, so later
    ''' calls return that same object instead of a new one.
    ''' </summary>
    Public Function ColumnNamesCOM() As PropostaParcelaRecebidaColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New PropostaParcelaRecebidaColumnNames()
        End If
        Return _columnNames
    End Function
#End Region

#Region "Properties"
''' <summary>
''' Key column used by LoadByPrimaryKey; its Long type matches the Int64 argument there, so a value
''' read here can be passed back to reload the row.
''' </summary>
Public Overridable Property Num_ppr As Long
Get
' Reads go through GetField with the MyFields member and the literal name, then through the typed
' GetLong, and every other property repeats this shape with the accessor that matches its declared
' type.
Return MyBase.GetLong(MyBase.GetField(Me.fields.Num_ppr, "Num_ppr"))
End Get
Set(Value As Long)
MyBase.SetLong(MyBase.GetField(Me.fields.Num_ppr, "Num_ppr"), Value)
End Set
End Property

Public Overridable Property User_ppr As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.User_ppr, "User_ppr"))
End Get
Set(Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.User_ppr, "User_ppr"), Value)
End Set
End Property

Public Overridable Property NumParcGer_ppr As Integer
Get
Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParcGer_ppr, "NumParcGer_ppr"))
End Get
Set(Value As Integer)
MyBase.SetInteger(MyBase.GetField(Me.fields.NumParcGer_ppr, "NumParcGer_ppr"), Value)
End Set
End Property

Public Overridable Property Tipo_ppr As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.Tipo_ppr, "Tipo_ppr"))
End Get
Set(Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.Tipo_ppr, "Tipo_ppr"), Value)
End Set
End Property

Public Overridable Property NumParc_ppr As Integer
Get
Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumParc_ppr, "NumParc_ppr"))
End Get
Set(Value As Integer)
MyBase.SetInteger(MyBase.GetField(Me.fields.NumParc_ppr, "NumParc_ppr"), Value)
End Set
End Property

Public Overridable Property NumProp_ppr As Integer
Get
Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProp_ppr, "NumProp_ppr"))
End Get
Set(Value As Integer)
MyBase.SetInteger(MyBase.GetField(Me.fields.NumProp_ppr, "NumProp_ppr"), Value)
End Set
End Property

''' <summary>
''' NumReceb_ppr is declared Double and uses GetDouble and SetDouble, unlike the Integer NumParc_ppr
''' and NumProp_ppr, so values moving between them change type.
''' </summary>
Public Overridable Property NumReceb_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.NumReceb_ppr, "NumReceb_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.NumReceb_ppr, "NumReceb_ppr"), Value)
End Set
End Property

''' <summary>
''' Date columns use GetDateTime and SetDateTime, and Data_ppr and DtCalReaj_ppr are the only two in
''' this class.
''' </summary>
Public Overridable Property Data_ppr As Date
Get
Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_ppr, "Data_ppr"))
End Get
Set(Value As Date)
MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_ppr, "Data_ppr"), Value)
End Set
End Property

Public Overridable Property PorcentVl_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcentVl_ppr, "PorcentVl_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.PorcentVl_ppr, "PorcentVl_ppr"), Value)
End Set
End Property

''' <summary>
''' From here the Double amounts mostly come in pairs, a plain column and one with the Conf suffix,
''' each mapped to its own column; setting one never updates the other in this code.
''' </summary>
Public Overridable Property Valor_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_ppr, "Valor_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_ppr, "Valor_ppr"), Value)
End Set
End Property

Public Overridable Property ValorConf_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorConf_ppr, "ValorConf_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.ValorConf_ppr, "ValorConf_ppr"), Value)
End Set
End Property

Public Overridable Property VlCorrecao_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlCorrecao_ppr, "VlCorrecao_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlCorrecao_ppr, "VlCorrecao_ppr"), Value)
End Set
End Property

Public Overridable Property VlCorrecaoConf_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlCorrecaoConf_ppr, "VlCorrecaoConf_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlCorrecaoConf_ppr, "VlCorrecaoConf_ppr"), Value)
End Set
End Property

Public Overridable Property VlMulta_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlMulta_ppr, "VlMulta_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlMulta_ppr, "VlMulta_ppr"), Value)
End Set
End Property

Public Overridable Property VlMultaConf_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlMultaConf_ppr, "VlMultaConf_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlMultaConf_ppr, "VlMultaConf_ppr"), Value)
End Set
End Property

Public Overridable Property VlJurosParc_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlJurosParc_ppr, "VlJurosParc_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlJurosParc_ppr, "VlJurosParc_ppr"), Value)
End Set
End Property

Public Overridable Property VlJurosParcConf_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlJurosParcConf_ppr, "VlJurosParcConf_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlJurosParcConf_ppr, "VlJurosParcConf_ppr"), Value)
End Set
End Property

Public Overridable Property VlJuros_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlJuros_ppr, "VlJuros_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlJuros_ppr, "VlJuros_ppr"), Value)
End Set
End Property

Public Overridable Property VlJurosConf_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlJurosConf_ppr, "VlJurosConf_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlJurosConf_ppr, "VlJurosConf_ppr"), Value)
End Set
End Property

Public Overridable Property VlDesconto_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlDesconto_ppr, "VlDesconto_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlDesconto_ppr, "VlDesconto_ppr"), Value)
End Set
End Property

Public Overridable Property VlDescontoConf_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlDescontoConf_ppr, "VlDescontoConf_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlDescontoConf_ppr, "VlDescontoConf_ppr"), Value)
End Set
End Property

Public Overridable Property VlAcresConf_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlAcresConf_ppr, "VlAcresConf_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlAcresConf_ppr, "VlAcresConf_ppr"), Value)
End Set
End Property

Public Overridable Property VlAcres_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlAcres_ppr, "VlAcres_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlAcres_ppr, "VlAcres_ppr"), Value)
End Set
End Property

''' <summary>
''' Status_ppr, EParte_ppr and Anexos_ppr are the Byte columns, read and written through GetByte and
''' SetByte, so these properties cannot hold values outside 0 to 255.
''' </summary>
Public Overridable Property Status_ppr As Byte
Get
Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_ppr, "Status_ppr"))
End Get
Set(Value As Byte)
MyBase.SetByte(MyBase.GetField(Me.fields.Status_ppr, "Status_ppr"), Value)
End Set
End Property

Public Overridable Property UserDesc_ppr As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.UserDesc_ppr, "UserDesc_ppr"))
End Get
Set(Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.UserDesc_ppr, "UserDesc_ppr"), Value)
End Set
End Property

Public Overridable Property EParte_ppr As Byte
Get
Return MyBase.GetByte(MyBase.GetField(Me.fields.EParte_ppr, "EParte_ppr"))
End Get
Set(Value As Byte)
MyBase.SetByte(MyBase.GetField(Me.fields.EParte_ppr, "EParte_ppr"), Value)
End Set
End Property

''' <summary>
''' Cap_ppr and the later Cap-prefixed columns are plain strings, and nothing in this class checks
''' their content before it reaches SetString.
''' </summary>
Public Overridable Property Cap_ppr As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.Cap_ppr, "Cap_ppr"))
End Get
Set(Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.Cap_ppr, "Cap_ppr"), Value)
End Set
End Property

''' <summary>
''' ValorResiduo_ppr has no Conf partner, so it is the only stored figure for that amount in this
''' class.
''' </summary>
Public Overridable Property ValorResiduo_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorResiduo_ppr, "ValorResiduo_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.ValorResiduo_ppr, "ValorResiduo_ppr"), Value)
End Set
End Property

Public Overridable Property DtCalReaj_ppr As Date
Get
Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtCalReaj_ppr, "DtCalReaj_ppr"))
End Get
Set(Value As Date)
MyBase.SetDateTime(MyBase.GetField(Me.fields.DtCalReaj_ppr, "DtCalReaj_ppr"), Value)
End Set
End Property

Public Overridable Property VlrDescAdiant_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlrDescAdiant_ppr, "VlrDescAdiant_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlrDescAdiant_ppr, "VlrDescAdiant_ppr"), Value)
End Set
End Property

Public Overridable Property VlCorrecaoAtrConf_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlCorrecaoAtrConf_ppr, "VlCorrecaoAtrConf_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlCorrecaoAtrConf_ppr, "VlCorrecaoAtrConf_ppr"), Value)
End Set
End Property

Public Overridable Property VlCorrecaoAtr_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlCorrecaoAtr_ppr, "VlCorrecaoAtr_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlCorrecaoAtr_ppr, "VlCorrecaoAtr_ppr"), Value)
End Set
End Property

Public Overridable Property CapCorrecaoAtr_ppr As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.CapCorrecaoAtr_ppr, "CapCorrecaoAtr_ppr"))
End Get
Set(Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.CapCorrecaoAtr_ppr, "CapCorrecaoAtr_ppr"), Value)
End Set
End Property

Public Overridable Property CapJuros_ppr As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.CapJuros_ppr, "CapJuros_ppr"))
End Get
Set(Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.CapJuros_ppr, "CapJuros_ppr"), Value)
End Set
End Property

Public Overridable Property CapCorrecao_ppr As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.CapCorrecao_ppr, "CapCorrecao_ppr"))
End Get
Set(Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.CapCorrecao_ppr, "CapCorrecao_ppr"), Value)
End Set
End Property

Public Overridable Property CapMulta_ppr As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.CapMulta_ppr, "CapMulta_ppr"))
End Get
Set(Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.CapMulta_ppr, "CapMulta_ppr"), Value)
End Set
End Property

Public Overridable Property CapJurosAtr_ppr As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.CapJurosAtr_ppr, "CapJurosAtr_ppr"))
End Get
Set(Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.CapJurosAtr_ppr, "CapJurosAtr_ppr"), Value)
End Set
End Property

Public Overridable Property CapAcrescimo_ppr As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.CapAcrescimo_ppr, "CapAcrescimo_ppr"))
End Get
Set(Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.CapAcrescimo_ppr, "CapAcrescimo_ppr"), Value)
End Set
End Property

Public Overridable Property CapDesconto_ppr As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.CapDesconto_ppr, "CapDesconto_ppr"))
End Get
Set(Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.CapDesconto_ppr, "CapDesconto_ppr"), Value)
End Set
End Property

Public Overridable Property Anexos_ppr As Byte
Get
Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_ppr, "Anexos_ppr"))
End Get
Set(Value As Byte)
MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_ppr, "Anexos_ppr"), Value)
End Set
End Property

Public Overridable Property CapDescontoAntec_ppr As String
Get
Return MyBase.GetString(MyBase.GetField(Me.fields.CapDescontoAntec_ppr, "CapDescontoAntec_ppr"))
End Get
Set(Value As String)
MyBase.SetString(MyBase.GetField(Me.fields.CapDescontoAntec_ppr, "CapDescontoAntec_ppr"), Value)
End Set
End Property

Public Overridable Property VlJurosParcEmb_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlJurosParcEmb_ppr, "VlJurosParcEmb_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlJurosParcEmb_ppr, "VlJurosParcEmb_ppr"), Value)
End Set
End Property

Public Overridable Property VlJurosParcEmbConf_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlJurosParcEmbConf_ppr, "VlJurosParcEmbConf_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlJurosParcEmbConf_ppr, "VlJurosParcEmbConf_ppr"), Value)
End Set
End Property

''' <summary>
''' VlCorrecaoEmb_ppr is the last mapped column and, unlike VlJurosParcEmb_ppr, has no Conf partner;
''' a new column would follow the same GetField pattern with its own MyFields member.
''' </summary>
Public Overridable Property VlCorrecaoEmb_ppr As Double
Get
Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlCorrecaoEmb_ppr, "VlCorrecaoEmb_ppr"))
End Get
Set(Value As Double)
MyBase.SetDouble(MyBase.GetField(Me.fields.VlCorrecaoEmb_ppr, "VlCorrecaoEmb_ppr"), Value)
End Set
End Property

#End Region

End Class
