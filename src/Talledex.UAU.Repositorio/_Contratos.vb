' Maps rows of the Contratos table onto an abstract entity built on SqlClientEntity. The
' constructor sets QuerySource, which both load methods splice into their SELECT text. LoadAll and
' LoadByPrimaryKey fill the entity through the base LoadFromSql. After that, the typed properties
' read and write columns through base getters and setters, each finding its column with GetField
' from the shared MyFields instance plus the column's literal name. The s_ properties add a string
' view on top: a null column reads as an empty string, an empty string writes a null, and any
' other text goes through the typed property.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _Contratos
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields instance shared by every property accessor below; each accessor passes its
	''' matching member into GetField together with the column name.
	''' </summary>
	Private fields As New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Stays Nothing until ColumnNamesCOM first runs; after that the same instance is handed back
	''' on every later call on this entity.
	''' </summary>
	Private md As ContratosColumnNames
	
	Public Sub New() 
		' Set before any load, since LoadAll and LoadByPrimaryKey both build their FROM clause
		' from QuerySource rather than a fixed table name.
		Me.QuerySource = "Contratos"
	End Sub

	''' <summary>
	''' Selects every column of every row in QuerySource and returns the Boolean that LoadFromSql
	''' reports; the table name is not bracketed and no parameter declaration is put in front here.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		' Left as Nothing because the query has no parameters, so LoadFromSql receives Nothing
		' rather than an empty list.
		Dim parameters As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
						
	End Function

	''' <summary>
	''' Loads by the two-column key Cod_cont and Empresa_cont, sending both values as parameters
	''' instead of writing them into the SQL text.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Cod_cont As Integer, ByVal Empresa_cont As Short) As Boolean
	
		Dim parameters As ListDictionary = New ListDictionary()
		' Starts empty so that the text built below ends right after WHERE; the real key condition
		' is joined on only in the final LoadFromSql call.
		Dim sqlWherePks As String = ""
		
		' Both key values are stored under the names in _Contratos.Parameters, Cod_cont first and
		' Empresa_cont second, in the same order as the method's arguments.
		parameters.Add(_Contratos.Parameters.Cod_cont, Cod_cont)				
		parameters.Add(_Contratos.Parameters.Empresa_cont, Empresa_cont)				
	
		' The text produced from the parameter list is placed ahead of the SELECT, so declaration
		' and statement travel as one command string.
		Dim sDeclaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' sqlWherePks is still empty at this point, so sql ends in WHERE and is not yet a complete
		' statement on its own.
		Dim sql As String = sDeclaracao & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWherePks
		
		' The key condition comes from the base class with no arguments; only the parameter values
		' tie it to the Cod_cont and Empresa_cont passed in.
		sqlWherePks = MyBase.GetWherePrimaryKey()
	
		' Worked example: LoadByPrimaryKey(150, 2) sends parameters Cod_cont=150 and
		' Empresa_cont=2 with text shaped as declaration, then SELECT * FROM [Contratos] WHERE,
		' then the key condition; the result is whatever LoadFromSql returns.
		Return MyBase.LoadFromSql(sql & sqlWherePks, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function	


	''' <summary>
	''' Creates ContratosColumnNames on the first call and returns the cached md afterwards, so
	''' repeated calls on one entity share a single object.
	''' </summary>
	Public Function ColumnNamesCOM() As ContratosColumnNames
	  If md Is Nothing Then
	     md = New ContratosColumnNames()
	  End If
	  Return md
	End Function


#Region "Property Accessors"
    ''' <summary>
    ''' Overrides AddNew with no extra steps, so its behaviour is exactly the base class's; further
    ''' overrides still reach the base through this call.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Each typed accessor follows one pattern: getter and setter both resolve the column with
    ''' GetField, passing the MyFields member and the literal column name, then use the base method
    ''' matching the property type. Empresa_cont is Int16, matching the Short key argument of
    ''' LoadByPrimaryKey. When adding or renaming a column, keep the member and the name string
    ''' naming the same column.
    ''' </summary>
    Public Overridable Property Empresa_cont() As Int16 
	    Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_cont, "Empresa_cont"))
	    End Get
	    Set(Byval Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_cont, "Empresa_cont"), Value)
	    End Set
    End Property

    ''' <summary>
    ''' Cod_cont is the other half of the key used by LoadByPrimaryKey and is read and written as a
    ''' 32-bit integer, matching that method's Integer argument.
    ''' </summary>
    Public Overridable Property Cod_cont() As Int32 
	    Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Cod_cont, "Cod_cont"))
	    End Get
	    Set(Byval Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Cod_cont, "Cod_cont"), Value)
	    End Set
    End Property

    ''' <summary>
    ''' String columns go through GetString and SetString; the value is handed to SetString as
    ''' given.
    ''' </summary>
    Public Overridable Property Obra_cont() As String 
	    Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_cont, "Obra_cont"))
	    End Get
	    Set(Byval Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_cont, "Obra_cont"), Value)
	    End Set
    End Property

    Public Overridable Property CodPes_cont() As Int32 
	    Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPes_cont, "CodPes_cont"))
	    End Get
	    Set(Byval Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CodPes_cont, "CodPes_cont"), Value)
	    End Set
    End Property

    Public Overridable Property Objeto_cont() As String 
	    Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Objeto_cont, "Objeto_cont"))
	    End Get
	    Set(Byval Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Objeto_cont, "Objeto_cont"), Value)
	    End Set
    End Property

    ''' <summary>
    ''' Date columns use GetDateTime and SetDateTime; this getter has no null test of its own, while
    ''' s_DtCriacao_cont checks IsColumnNull first and returns an empty string.
    ''' </summary>
    Public Overridable Property DtCriacao_cont() As Date 
	    Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtCriacao_cont, "DtCriacao_cont"))
	    End Get
	    Set(Byval Value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DtCriacao_cont, "DtCriacao_cont"), Value)
	    End Set
    End Property

    Public Overridable Property DtInicio_cont() As Date 
	    Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtInicio_cont, "DtInicio_cont"))
	    End Get
	    Set(Byval Value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DtInicio_cont, "DtInicio_cont"), Value)
	    End Set
    End Property

    Public Overridable Property DtFim_cont() As Date 
	    Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtFim_cont, "DtFim_cont"))
	    End Get
	    Set(Byval Value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DtFim_cont, "DtFim_cont"), Value)
	    End Set
    End Property

    Public Overridable Property Quem_cont() As String 
	    Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Quem_cont, "Quem_cont"))
	    End Get
	    Set(Byval Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Quem_cont, "Quem_cont"), Value)
	    End Set
    End Property

    ''' <summary>
    ''' Byte-typed, so only 0 to 255 fits; converting a larger number to Byte before it reaches this
    ''' setter raises an overflow in VB.
    ''' </summary>
    Public Overridable Property Situacao_cont() As Byte 
	    Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Situacao_cont, "Situacao_cont"))
	    End Get
	    Set(Byval Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Situacao_cont, "Situacao_cont"), Value)
	    End Set
    End Property

    Public Overridable Property Tipo_Cont() As String 
	    Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Tipo_Cont, "Tipo_Cont"))
	    End Get
	    Set(Byval Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Tipo_Cont, "Tipo_Cont"), Value)
	    End Set
    End Property

    Public Overridable Property Estagio_Cont() As String 
	    Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Estagio_Cont, "Estagio_Cont"))
	    End Get
	    Set(Byval Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Estagio_Cont, "Estagio_Cont"), Value)
	    End Set
    End Property

    Public Overridable Property Obs_cont() As String 
	    Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obs_cont, "Obs_cont"))
	    End Get
	    Set(Byval Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obs_cont, "Obs_cont"), Value)
	    End Set
    End Property

    Public Overridable Property Status_cont() As Byte 
	    Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_cont, "Status_cont"))
	    End Get
	    Set(Byval Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Status_cont, "Status_cont"), Value)
	    End Set
    End Property

    Public Overridable Property CondPag_cont() As String 
	    Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CondPag_cont, "CondPag_cont"))
	    End Get
	    Set(Byval Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CondPag_cont, "CondPag_cont"), Value)
	    End Set
    End Property

    Public Overridable Property EndPag_cont() As String 
	    Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.EndPag_cont, "EndPag_cont"))
	    End Get
	    Set(Byval Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.EndPag_cont, "EndPag_cont"), Value)
	    End Set
    End Property

    Public Overridable Property CondEnt_cont() As String 
	    Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CondEnt_cont, "CondEnt_cont"))
	    End Get
	    Set(Byval Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CondEnt_cont, "CondEnt_cont"), Value)
	    End Set
    End Property

    Public Overridable Property TipoPgto_cont() As Byte 
	    Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoPgto_cont, "TipoPgto_cont"))
	    End Get
	    Set(Byval Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoPgto_cont, "TipoPgto_cont"), Value)
	    End Set
    End Property

    Public Overridable Property TipoEndPag_cont() As Byte 
	    Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoEndPag_cont, "TipoEndPag_cont"))
	    End Get
	    Set(Byval Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoEndPag_cont, "TipoEndPag_cont"), Value)
	    End Set
    End Property

    Public Overridable Property Anexos_Cont() As Byte 
	    Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_Cont, "Anexos_Cont"))
	    End Get
	    Set(Byval Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_Cont, "Anexos_Cont"), Value)
	    End Set
    End Property

    Public Overridable Property Controle_cont() As Byte 
	    Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Controle_cont, "Controle_cont"))
	    End Get
	    Set(Byval Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Controle_cont, "Controle_cont"), Value)
	    End Set
    End Property

    Public Overridable Property TipoCont_cont() As Byte 
	    Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoCont_cont, "TipoCont_cont"))
	    End Get
	    Set(Byval Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoCont_cont, "TipoCont_cont"), Value)
	    End Set
    End Property

    ''' <summary>
    ''' Held as Int32, unlike the Int16 Empresa_cont, so moving a value from here into Empresa_cont
    ''' needs a narrowing conversion.
    ''' </summary>
    Public Overridable Property EmpPaga_cont() As Int32 
	    Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.EmpPaga_cont, "EmpPaga_cont"))
	    End Get
	    Set(Byval Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.EmpPaga_cont, "EmpPaga_cont"), Value)
	    End Set
    End Property

    Public Overridable Property EmpFatura_cont() As Int32 
	    Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.EmpFatura_cont, "EmpFatura_cont"))
	    End Get
	    Set(Byval Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.EmpFatura_cont, "EmpFatura_cont"), Value)
	    End Set
    End Property

    Public Overridable Property TipoServMat_Cont() As Int16 
	    Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.TipoServMat_Cont, "TipoServMat_Cont"))
	    End Get
	    Set(Byval Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.TipoServMat_Cont, "TipoServMat_Cont"), Value)
	    End Set
    End Property

    Public Overridable Property CasaDecQtde_Cont() As Byte 
	    Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CasaDecQtde_Cont, "CasaDecQtde_Cont"))
	    End Get
	    Set(Byval Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.CasaDecQtde_Cont, "CasaDecQtde_Cont"), Value)
	    End Set
    End Property

    Public Overridable Property CasaDecPreco_Cont() As Byte 
	    Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.CasaDecPreco_Cont, "CasaDecPreco_Cont"))
	    End Get
	    Set(Byval Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.CasaDecPreco_Cont, "CasaDecPreco_Cont"), Value)
	    End Set
    End Property

    Public Overridable Property MotivoAlter_cont() As String 
	    Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.MotivoAlter_cont, "MotivoAlter_cont"))
	    End Get
	    Set(Byval Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.MotivoAlter_cont, "MotivoAlter_cont"), Value)
	    End Set
    End Property

    Public Overridable Property CarenciaBloqueioPrazo_cont() As Int32 
	    Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.CarenciaBloqueioPrazo_cont, "CarenciaBloqueioPrazo_cont"))
	    End Get
	    Set(Byval Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.CarenciaBloqueioPrazo_cont, "CarenciaBloqueioPrazo_cont"), Value)
	    End Set
    End Property

    Public Overridable Property Banco_cont() As Int16 
	    Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Banco_cont, "Banco_cont"))
	    End Get
	    Set(Byval Value As Int16)
			MyBase.SetShort(MyBase.GetField(Me.fields.Banco_cont, "Banco_cont"), Value)
	    End Set
    End Property

    Public Overridable Property Conta_cont() As String 
	    Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Conta_cont, "Conta_cont"))
	    End Get
	    Set(Byval Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Conta_cont, "Conta_cont"), Value)
	    End Set
    End Property

    Public Overridable Property CategMovFin_cont() As String 
	    Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CategMovFin_cont, "CategMovFin_cont"))
	    End Get
	    Set(Byval Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.CategMovFin_cont, "CategMovFin_cont"), Value)
	    End Set
    End Property

    ''' <summary>
    ''' Boolean columns go through GetBoolean and SetBoolean, using the same GetField lookup as
    ''' every other accessor.
    ''' </summary>
    Public Overridable Property ContratoAtual_cont() As Boolean 
	    Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ContratoAtual_cont, "ContratoAtual_cont"))
	    End Get
	    Set(Byval Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.ContratoAtual_cont, "ContratoAtual_cont"), Value)
	    End Set
    End Property

    Public Overridable Property AdiantParcial_cont() As Boolean 
	    Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AdiantParcial_cont, "AdiantParcial_cont"))
	    End Get
	    Set(Byval Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.AdiantParcial_cont, "AdiantParcial_cont"), Value)
	    End Set
    End Property

    Public Overridable Property NaoControlarEstAdiant_cont() As Boolean 
	    Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.NaoControlarEstAdiant_cont, "NaoControlarEstAdiant_cont"))
	    End Get
	    Set(Byval Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.NaoControlarEstAdiant_cont, "NaoControlarEstAdiant_cont"), Value)
	    End Set
    End Property

    Public Overridable Property TipoValorLimiteAdiant_cont() As Boolean 
	    Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.TipoValorLimiteAdiant_cont, "TipoValorLimiteAdiant_cont"))
	    End Get
	    Set(Byval Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.TipoValorLimiteAdiant_cont, "TipoValorLimiteAdiant_cont"), Value)
	    End Set
    End Property

    ''' <summary>
    ''' The only Double column in this class; values pass through GetDouble and SetDouble and so
    ''' carry binary floating-point rounding rather than exact decimals.
    ''' </summary>
    Public Overridable Property ValorLimiteAdiant_cont() As Double 
	    Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorLimiteAdiant_cont, "ValorLimiteAdiant_cont"))
	    End Get
	    Set(Byval Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValorLimiteAdiant_cont, "ValorLimiteAdiant_cont"), Value)
	    End Set
    End Property

    ''' <summary>
    ''' String view over Empresa_cont. Assigning an empty string sets the column null, and so does
    ''' assigning Nothing, because VB's = operator treats Nothing as equal to String.Empty.
    ''' </summary>
    Public Overridable Property s_Empresa_cont() As String
        Get
            ' IsColumnNull and SetColumnNull take only the column name and not the MyFields
            ' member, so this literal must match the one given to GetField.
            If MyBase.IsColumnNull("Empresa_cont") Then
		Return String.Empty
            Else
		Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_cont, "Empresa_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
		MyBase.SetColumnNull("Empresa_cont")
            Else
 		' Non-empty text is converted by SetShortAsString and then assigned through the typed
 		' Empresa_cont property, so it follows the same GetField and SetShort path as a direct
 		' assignment.
 		Me.Empresa_cont = MyBase.SetShortAsString(Value) 
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: with Cod_cont null the getter returns an empty string; after s_Cod_cont = "42" the
    ''' text goes through SetIntegerAsString into Cod_cont, and GetIntegerAsString produces the text
    ''' on the next read.
    ''' </summary>
    Public Overridable Property s_Cod_cont() As String
        Get
            If MyBase.IsColumnNull("Cod_cont") Then
		Return String.Empty
            Else
		Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Cod_cont, "Cod_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
		MyBase.SetColumnNull("Cod_cont")
            Else
 		Me.Cod_cont = MyBase.SetIntegerAsString(Value) 
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning an empty string here nulls the column instead of storing an empty value;
    ''' Obra_cont's own setter passes the value straight to SetString.
    ''' </summary>
    Public Overridable Property s_Obra_cont() As String
        Get
            If MyBase.IsColumnNull("Obra_cont") Then
		Return String.Empty
            Else
		Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_cont, "Obra_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
		MyBase.SetColumnNull("Obra_cont")
            Else
 		Me.Obra_cont = MyBase.SetStringAsString(Value) 
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same integer conversions as s_Cod_cont, ending in the typed CodPes_cont setter.
    ''' </summary>
    Public Overridable Property s_CodPes_cont() As String
        Get
            If MyBase.IsColumnNull("CodPes_cont") Then
		Return String.Empty
            Else
		Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPes_cont, "CodPes_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
		MyBase.SetColumnNull("CodPes_cont")
            Else
 		Me.CodPes_cont = MyBase.SetIntegerAsString(Value) 
            End If
        End Set
    End Property

    Public Overridable Property s_Objeto_cont() As String
        Get
            If MyBase.IsColumnNull("Objeto_cont") Then
		Return String.Empty
            Else
		Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Objeto_cont, "Objeto_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
		MyBase.SetColumnNull("Objeto_cont")
            Else
 		Me.Objeto_cont = MyBase.SetStringAsString(Value) 
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is produced by GetDateTimeAsString and read back by SetDateTimeAsString, so the
    ''' text format on both sides is set in the base class.
    ''' </summary>
    Public Overridable Property s_DtCriacao_cont() As String
        Get
            If MyBase.IsColumnNull("DtCriacao_cont") Then
		Return String.Empty
            Else
		Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtCriacao_cont, "DtCriacao_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
		MyBase.SetColumnNull("DtCriacao_cont")
            Else
 		Me.DtCriacao_cont = MyBase.SetDateTimeAsString(Value) 
            End If
        End Set
    End Property

    Public Overridable Property s_DtInicio_cont() As String
        Get
            If MyBase.IsColumnNull("DtInicio_cont") Then
		Return String.Empty
            Else
		Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtInicio_cont, "DtInicio_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
		MyBase.SetColumnNull("DtInicio_cont")
            Else
 		Me.DtInicio_cont = MyBase.SetDateTimeAsString(Value) 
            End If
        End Set
    End Property

    Public Overridable Property s_DtFim_cont() As String
        Get
            If MyBase.IsColumnNull("DtFim_cont") Then
		Return String.Empty
            Else
		Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtFim_cont, "DtFim_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
		MyBase.SetColumnNull("DtFim_cont")
            Else
 		Me.DtFim_cont = MyBase.SetDateTimeAsString(Value) 
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading a null Quem_cont gives an empty string, and writing an empty string nulls it, so ""
    ''' and null are indistinguishable through this property.
    ''' </summary>
    Public Overridable Property s_Quem_cont() As String
        Get
            If MyBase.IsColumnNull("Quem_cont") Then
		Return String.Empty
            Else
		Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Quem_cont, "Quem_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
		MyBase.SetColumnNull("Quem_cont")
            Else
 		Me.Quem_cont = MyBase.SetStringAsString(Value) 
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text assigned here is converted by SetByteAsString and then stored through the Byte-typed
    ''' Situacao_cont property.
    ''' </summary>
    Public Overridable Property s_Situacao_cont() As String
        Get
            If MyBase.IsColumnNull("Situacao_cont") Then
		Return String.Empty
            Else
		Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Situacao_cont, "Situacao_cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
		MyBase.SetColumnNull("Situacao_cont")
            Else
 		Me.Situacao_cont = MyBase.SetByteAsString(Value) 
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is spelled Tipo_Cont with a capital C, and the same spelling appears in
    ''' IsColumnNull, GetField and SetColumnNull, so keep all three in step.
    ''' </summary>
    Public Overridable Property s_Tipo_Cont() As String
        Get
            If MyBase.IsColumnNull("Tipo_Cont") Then
		Return String.Empty
            Else
		Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Tipo_Cont, "Tipo_Cont"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
		MyBase.SetColumnNull("Tipo_Cont")
            Else
 		Me.Tipo_Cont = MyBase.SetStringAsString(Value) 
            End If
        End Set
    End Property

#End Region

End Class
