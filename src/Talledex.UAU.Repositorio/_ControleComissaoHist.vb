' Maps rows of the ControleComissaoHist source onto a typed entity built on SqlClientEntity. The
' constructor fixes QuerySource, which LoadAll and LoadByPrimaryKey both use as the table name,
' and both methods fill the entity through the base LoadFromSql. Each typed property reads or
' writes one column by resolving it with GetField from the shared fields instance, then converting
' through the base class's typed getter or setter. The s_ properties give string access to four
' key columns, mapping an empty string to a database null in both directions and routing non-empty
' writes through the typed property. ColumnNamesCOM lazily builds one
' ControleComissaoHistColumnNames per instance and caches it; being MustInherit, the class is only
' used through a derived type.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ControleComissaoHist
	Inherits SqlClientEntity

#Region "Entity Function Facade Methods"
#Region "Entity Constructors"
''' <summary>
''' QuerySource is set here, before any load can run, because LoadAll and LoadByPrimaryKey both
''' build their SELECT from it; MyBase.New must come first, as VB requires an explicit base
''' constructor call to be the first statement.
''' </summary>
Public Sub New()
	MyBase.New
	Me.QuerySource = "ControleComissaoHist"
End Sub

#End Region

#Region "Function Facade Add New"
''' <summary>
''' Overrides the base AddNew only to call it unchanged; the method stays overridable, so a derived
''' class can hook new-row creation by overriding it again.
''' </summary>
Public Overrides Sub AddNew()
	MyBase.AddNew()
End Sub

#End Region

#Region "LoadAll Method"
''' <summary>
''' Returns whatever LoadFromSql reports for an unfiltered SELECT over QuerySource. A Nothing
''' parameter dictionary is passed because the statement has no placeholders, and adCmdText marks
''' the command as plain SQL text rather than a stored procedure.
''' </summary>
Public Function LoadAll() As Boolean
	Dim parameters As ListDictionary = Nothing
	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
End Function

#End Region

#Region "LoadByPrimaryKey Method"
''' <summary>
''' Loads the single row identified by the six-column composite key. The argument values go into a
''' ListDictionary keyed by the Parameters constants, which keeps insertion order. That one
''' dictionary is both turned into the declaration prefix and passed to LoadFromSql, so the
''' declaration text and the values handed over come from the same entries.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal CodPes_ctrc As Integer, ByVal Empresa_ctrc As Short, ByVal NumComissao_ctrc As Integer, ByVal NumVenda_ctrc As Integer, ByVal NumVhist_ctrc As Integer, ByVal Obra_ctrc As String) As Boolean

	Dim parameters As ListDictionary = New ListDictionary
	Dim wherePrimaryKey As String = ""

	' All six key columns are added. Each Parameters constant must be distinct, because
	' ListDictionary.Add throws ArgumentException on a duplicate key.
	parameters.Add(_ControleComissaoHist.Parameters.CodPes_ctrc, CodPes_ctrc)
	parameters.Add(_ControleComissaoHist.Parameters.Empresa_ctrc, Empresa_ctrc)
	parameters.Add(_ControleComissaoHist.Parameters.NumComissao_ctrc, NumComissao_ctrc)
	parameters.Add(_ControleComissaoHist.Parameters.NumVenda_ctrc, NumVenda_ctrc)
	parameters.Add(_ControleComissaoHist.Parameters.NumVhist_ctrc, NumVhist_ctrc)
	parameters.Add(_ControleComissaoHist.Parameters.Obra_ctrc, Obra_ctrc)
	' The command begins with the text CriaDeclaracaoParametros builds from the dictionary, so the
	' SELECT appended next follows it in the same command string.
	Dim sqlSelect As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
	' At this point wherePrimaryKey is still the empty string, so this appends only the bracketed
	' table name and the WHERE keyword; the key condition itself is attached on the return line.
	sqlSelect += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
	' GetWherePrimaryKey supplies the key condition text. The final command is sqlSelect followed
	' by this value, e.g. the declaration + "SELECT * FROM [ControleComissaoHist] WHERE " + the
	' key condition.
	wherePrimaryKey = MyBase.GetWherePrimaryKey()

	' Returns LoadFromSql's Boolean result unchanged, passing the completed text together with the
	' same parameters dictionary used for the declaration.
	Return MyBase.LoadFromSql(sqlSelect + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)
End Function

#End Region

#Region "ColumnNames Method"
''' <summary>
''' Cache for ColumnNamesCOM, Private because it is declared with Dim at class level; it stays
''' Nothing until the first call and is reused afterwards by this instance.
''' </summary>
Dim mo As ControleComissaoHistColumnNames

''' <summary>
''' Creates the column-name holder on the first call and returns that same object on every later
''' call for this entity, so all callers share one instance.
''' </summary>
Public Function ColumnNamesCOM() As ControleComissaoHistColumnNames
	If mo Is Nothing Then
		mo = New ControleComissaoHistColumnNames
	End If

	Return mo
End Function

#End Region
#End Region

#Region "Properties"
#Region "Entity Property Facades"
''' <summary>
''' Every typed property follows one pattern: GetField resolves the column from the matching member
''' of fields plus its name string, and the base typed getter or setter converts between the stored
''' value and the property type. The name string must stay in step with the fields member and with
''' the names the s_ properties pass to IsColumnNull and SetColumnNull.
''' </summary>
Public Overridable Property NumVhist_ctrc() As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.NumVhist_ctrc, "NumVhist_ctrc"))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.NumVhist_ctrc, "NumVhist_ctrc"), Value)
	End Set
End Property

Public Overridable Property NumComissao_ctrc() As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.NumComissao_ctrc, "NumComissao_ctrc"))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.NumComissao_ctrc, "NumComissao_ctrc"), Value)
	End Set
End Property

''' <summary>
''' Empresa_ctrc is part of the primary key and is typed Short, matching the Short argument
''' LoadByPrimaryKey takes for it.
''' </summary>
Public Overridable Property Empresa_ctrc() As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ctrc, "Empresa_ctrc"))
	End Get
	Set(ByVal Value As Short)
		MyBase.SetShort(MyBase.GetField(fields.Empresa_ctrc, "Empresa_ctrc"), Value)
	End Set
End Property

''' <summary>
''' Obra_ctrc is the only String among the six key columns, the same type LoadByPrimaryKey accepts
''' for it.
''' </summary>
Public Overridable Property Obra_ctrc() As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Obra_ctrc, "Obra_ctrc"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.Obra_ctrc, "Obra_ctrc"), Value)
	End Set
End Property

Public Overridable Property NumVenda_ctrc() As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.NumVenda_ctrc, "NumVenda_ctrc"))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.NumVenda_ctrc, "NumVenda_ctrc"), Value)
	End Set
End Property

Public Overridable Property CodPes_ctrc() As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_ctrc, "CodPes_ctrc"))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.CodPes_ctrc, "CodPes_ctrc"), Value)
	End Set
End Property

Public Overridable Property CodCargo_ctrc() As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.CodCargo_ctrc, "CodCargo_ctrc"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.CodCargo_ctrc, "CodCargo_ctrc"), Value)
	End Set
End Property

Public Overridable Property ValComissao_ctrc() As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.ValComissao_ctrc, "ValComissao_ctrc"))
	End Get
	Set(ByVal Value As Double)
		MyBase.SetDouble(MyBase.GetField(fields.ValComissao_ctrc, "ValComissao_ctrc"), Value)
	End Set
End Property

Public Overridable Property DataPgto_ctrc() As DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto_ctrc, "DataPgto_ctrc"))
	End Get
	Set(ByVal Value As DateTime)
		MyBase.SetDateTime(MyBase.GetField(fields.DataPgto_ctrc, "DataPgto_ctrc"), Value)
	End Set
End Property

Public Overridable Property PorcentVenda_ctrc() As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.PorcentVenda_ctrc, "PorcentVenda_ctrc"))
	End Get
	Set(ByVal Value As Double)
		MyBase.SetDouble(MyBase.GetField(fields.PorcentVenda_ctrc, "PorcentVenda_ctrc"), Value)
	End Set
End Property

Public Overridable Property Status_ctrc() As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.Status_ctrc, "Status_ctrc"))
	End Get
	Set(ByVal Value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.Status_ctrc, "Status_ctrc"), Value)
	End Set
End Property

Public Overridable Property GerarProcesso_ctrc() As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.GerarProcesso_ctrc, "GerarProcesso_ctrc"))
	End Get
	Set(ByVal Value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.GerarProcesso_ctrc, "GerarProcesso_ctrc"), Value)
	End Set
End Property

Public Overridable Property NumProc_ctrc() As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_ctrc, "NumProc_ctrc"))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.NumProc_ctrc, "NumProc_ctrc"), Value)
	End Set
End Property

Public Overridable Property DataLiberacao_ctrc() As DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataLiberacao_ctrc, "DataLiberacao_ctrc"))
	End Get
	Set(ByVal Value As DateTime)
		MyBase.SetDateTime(MyBase.GetField(fields.DataLiberacao_ctrc, "DataLiberacao_ctrc"), Value)
	End Set
End Property

Public Overridable Property UsrPagou_ctrc() As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.UsrPagou_ctrc, "UsrPagou_ctrc"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.UsrPagou_ctrc, "UsrPagou_ctrc"), Value)
	End Set
End Property

Public Overridable Property UsrCancelou_ctrc() As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.UsrCancelou_ctrc, "UsrCancelou_ctrc"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.UsrCancelou_ctrc, "UsrCancelou_ctrc"), Value)
	End Set
End Property

Public Overridable Property DataCancelou_ctrc() As DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataCancelou_ctrc, "DataCancelou_ctrc"))
	End Get
	Set(ByVal Value As DateTime)
		MyBase.SetDateTime(MyBase.GetField(fields.DataCancelou_ctrc, "DataCancelou_ctrc"), Value)
	End Set
End Property

Public Overridable Property Obs_ctrc() As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Obs_ctrc, "Obs_ctrc"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.Obs_ctrc, "Obs_ctrc"), Value)
	End Set
End Property

Public Overridable Property Anexos_ctrc() As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.Anexos_ctrc, "Anexos_ctrc"))
	End Get
	Set(ByVal Value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.Anexos_ctrc, "Anexos_ctrc"), Value)
	End Set
End Property

Public Overridable Property EmpresaProc_ctrc() As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc_ctrc, "EmpresaProc_ctrc"))
	End Get
	Set(ByVal Value As Short)
		MyBase.SetShort(MyBase.GetField(fields.EmpresaProc_ctrc, "EmpresaProc_ctrc"), Value)
	End Set
End Property

Public Overridable Property ObraProc_ctrc() As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.ObraProc_ctrc, "ObraProc_ctrc"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.ObraProc_ctrc, "ObraProc_ctrc"), Value)
	End Set
End Property

Public Overridable Property DataAcrescimo_ctrc() As DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataAcrescimo_ctrc, "DataAcrescimo_ctrc"))
	End Get
	Set(ByVal Value As DateTime)
		MyBase.SetDateTime(MyBase.GetField(fields.DataAcrescimo_ctrc, "DataAcrescimo_ctrc"), Value)
	End Set
End Property

Public Overridable Property UsrAcrescimo_ctrc() As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.UsrAcrescimo_ctrc, "UsrAcrescimo_ctrc"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.UsrAcrescimo_ctrc, "UsrAcrescimo_ctrc"), Value)
	End Set
End Property

Public Overridable Property ValAcrescimo_ctrc() As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.ValAcrescimo_ctrc, "ValAcrescimo_ctrc"))
	End Get
	Set(ByVal Value As Double)
		MyBase.SetDouble(MyBase.GetField(fields.ValAcrescimo_ctrc, "ValAcrescimo_ctrc"), Value)
	End Set
End Property

Public Overridable Property DataDesconto_ctrc() As DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataDesconto_ctrc, "DataDesconto_ctrc"))
	End Get
	Set(ByVal Value As DateTime)
		MyBase.SetDateTime(MyBase.GetField(fields.DataDesconto_ctrc, "DataDesconto_ctrc"), Value)
	End Set
End Property

Public Overridable Property UsrDesconto_ctrc() As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.UsrDesconto_ctrc, "UsrDesconto_ctrc"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.UsrDesconto_ctrc, "UsrDesconto_ctrc"), Value)
	End Set
End Property

Public Overridable Property ValDesconto_ctrc() As Double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.ValDesconto_ctrc, "ValDesconto_ctrc"))
	End Get
	Set(ByVal Value As Double)
		MyBase.SetDouble(MyBase.GetField(fields.ValDesconto_ctrc, "ValDesconto_ctrc"), Value)
	End Set
End Property

Public Overridable Property PgtoDireto_ctrc() As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.PgtoDireto_ctrc, "PgtoDireto_ctrc"))
	End Get
	Set(ByVal Value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.PgtoDireto_ctrc, "PgtoDireto_ctrc"), Value)
	End Set
End Property

Public Overridable Property TipoLanc_ctrc() As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.TipoLanc_ctrc, "TipoLanc_ctrc"))
	End Get
	Set(ByVal Value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.TipoLanc_ctrc, "TipoLanc_ctrc"), Value)
	End Set
End Property

Public Overridable Property NumRecibo_ctrc() As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.NumRecibo_ctrc, "NumRecibo_ctrc"))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.NumRecibo_ctrc, "NumRecibo_ctrc"), Value)
	End Set
End Property

Public Overridable Property UsrLiberacao_ctrc() As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.UsrLiberacao_ctrc, "UsrLiberacao_ctrc"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.UsrLiberacao_ctrc, "UsrLiberacao_ctrc"), Value)
	End Set
End Property

Public Overridable Property EmpresaBanco_ctrc() As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(fields.EmpresaBanco_ctrc, "EmpresaBanco_ctrc"))
	End Get
	Set(ByVal Value As Short)
		MyBase.SetShort(MyBase.GetField(fields.EmpresaBanco_ctrc, "EmpresaBanco_ctrc"), Value)
	End Set
End Property

Public Overridable Property NumeroBanco_ctrc() As Short
	Get
		Return MyBase.GetShort(MyBase.GetField(fields.NumeroBanco_ctrc, "NumeroBanco_ctrc"))
	End Get
	Set(ByVal Value As Short)
		MyBase.SetShort(MyBase.GetField(fields.NumeroBanco_ctrc, "NumeroBanco_ctrc"), Value)
	End Set
End Property

Public Overridable Property ContaBanco_ctrc() As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.ContaBanco_ctrc, "ContaBanco_ctrc"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.ContaBanco_ctrc, "ContaBanco_ctrc"), Value)
	End Set
End Property

Public Overridable Property DataPrevPgto_ctrc() As DateTime
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataPrevPgto_ctrc, "DataPrevPgto_ctrc"))
	End Get
	Set(ByVal Value As DateTime)
		MyBase.SetDateTime(MyBase.GetField(fields.DataPrevPgto_ctrc, "DataPrevPgto_ctrc"), Value)
	End Set
End Property

Public Overridable Property NumParc_ctrc() As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_ctrc, "NumParc_ctrc"))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.NumParc_ctrc, "NumParc_ctrc"), Value)
	End Set
End Property

''' <summary>
''' This property and the three after it have names ending in _ctc rather than _ctrc. The property
''' name, the fields member and the column string all carry the same spelling, so a rename must
''' change all three together.
''' </summary>
Public Overridable Property NumParcGer_ctc() As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_ctc, "NumParcGer_ctc"))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_ctc, "NumParcGer_ctc"), Value)
	End Set
End Property

Public Overridable Property TipoPar_ctc() As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.TipoPar_ctc, "TipoPar_ctc"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.TipoPar_ctc, "TipoPar_ctc"), Value)
	End Set
End Property

Public Overridable Property StatusEscritura_ctc() As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.StatusEscritura_ctc, "StatusEscritura_ctc"))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.StatusEscritura_ctc, "StatusEscritura_ctc"), Value)
	End Set
End Property

''' <summary>
''' The s_ properties cover four key columns (NumVhist_ctrc, NumComissao_ctrc, Empresa_ctrc,
''' Obra_ctrc); the other two key columns, CodPes_ctrc and NumVenda_ctrc, have no string form here.
''' A null column reads as String.Empty, and any other value is turned into text by the base
''' AsString getter.
''' </summary>
Public Overridable Property s_NumVhist_ctrc() As String
	Get
		' The null test comes first, so the typed getter is only reached when the column holds a
		' value.
		If MyBase.IsColumnNull("NumVhist_ctrc") Then
			Return String.Empty
		End If

		Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVhist_ctrc, "NumVhist_ctrc"))
	End Get
	Set(ByVal Value As String)
		' VB string equality treats Nothing as equal to String.Empty, so assigning either Nothing
		' or "" sets the column to null; e.g. writing back the "" read from a null column leaves
		' it null.
		If String.Empty = Value Then
			MyBase.SetColumnNull("NumVhist_ctrc")
		Else
			' Non-empty text is converted by SetIntegerAsString and then written through the
			' overridable NumVhist_ctrc property, so it takes the same GetField path and any
			' override of that property also applies.
			Me.NumVhist_ctrc = MyBase.SetIntegerAsString(Value)
		End If
	End Set
End Property

Public Overridable Property s_NumComissao_ctrc() As String
	Get
		If MyBase.IsColumnNull("NumComissao_ctrc") Then
			Return String.Empty
		End If

		Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumComissao_ctrc, "NumComissao_ctrc"))
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull("NumComissao_ctrc")
		Else
			Me.NumComissao_ctrc = MyBase.SetIntegerAsString(Value)
		End If
	End Set
End Property

''' <summary>
''' Uses the same null-to-empty mapping, but converts through the Short helpers so the stored value
''' keeps the Short type of Empresa_ctrc.
''' </summary>
Public Overridable Property s_Empresa_ctrc() As String
	Get
		If MyBase.IsColumnNull("Empresa_ctrc") Then
			Return String.Empty
		End If

		Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ctrc, "Empresa_ctrc"))
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull("Empresa_ctrc")
		Else
			Me.Empresa_ctrc = MyBase.SetShortAsString(Value)
		End If
	End Set
End Property

''' <summary>
''' For this String column, an empty string is never stored as text: writing "" makes the column
''' null, and reading a null column returns "". The two states therefore look identical through
''' s_Obra_ctrc, while Obra_ctrc reads the column directly.
''' </summary>
Public Overridable Property s_Obra_ctrc() As String
	Get
		If MyBase.IsColumnNull("Obra_ctrc") Then
			Return String.Empty
		End If

		Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_ctrc, "Obra_ctrc"))
	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull("Obra_ctrc")
		Else
			Me.Obra_ctrc = MyBase.SetStringAsString(Value)
		End If
	End Set
End Property

#End Region

#End Region

#Region "Private Members"

''' <summary>
''' Every property passes a member of this instance to GetField. It is created as the entity is
''' constructed, so it exists before any property can be read or written.
''' </summary>
Private fields As MyFields = New MyFields

Private _whereClause As WhereClause = Nothing
Private _aggregateClause As AggregateClause = Nothing
Private _joins As JoinsProxy = Nothing

#End Region
End Class
