' Maps one table, named in QuerySource by the constructor, onto typed properties for a single row:
' keys, monetary values as Double, Boolean flags, integer counters and string codes. Loading goes
' through the two Load methods, which build SQL text and hand it with a parameter dictionary to
' the base LoadFromSql. Every property reads and writes through the base GetField plus a typed
' Get/Set helper, so the base class holds the row data and this class only names the columns. The
' s_ properties put a string face on the two key columns, with the empty string standing for a
' database null.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _NotaFiscalEntTotalProduto
	Inherits SqlClientEntity

	''' <summary>
	''' Each property passes the matching member of this object to the base GetField, along with the
	''' column name as a literal string.
	''' </summary>
	Private fields As New MyFields
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Filled on the first ColumnNamesCOM call and kept for the life of the entity.
	''' </summary>
	Private _columnNames As NotaFiscalEntTotalProdutoColumnNames

	Public Sub New()
		' Both Load methods build their FROM clause from this value, so a subclass that changes it
		' redirects every query in this class.
		Me.QuerySource = "NotaFiscalEntTotalProduto"
	End Sub

	Public Overrides Sub AddNew()
		' Adds nothing to the base AddNew; the new row is then filled through the property setters
		' below.
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' No parameters are needed because the statement has no WHERE clause.
		Dim listParams As ListDictionary = Nothing
		' Unlike LoadByPrimaryKey, the table name is not wrapped in brackets here. The Boolean
		' result is passed straight back from LoadFromSql.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParams, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The parameter types, Short and Integer, match the Empresa_nfetp and NumNfe_nfetp properties,
	''' which form the two-column key used here.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_nfetp As Short, ByVal NumNfe_nfetp As Integer) As Boolean
		Dim listParams As New ListDictionary
		Dim sWhere As String = ""
		' Keys come from the shared Parameters member, so the names in the dictionary are the ones
		' the base class expects when it binds values.
		listParams.Add(_NotaFiscalEntTotalProduto.Parameters.Empresa_nfetp, Empresa_nfetp)
		listParams.Add(_NotaFiscalEntTotalProduto.Parameters.NumNfe_nfetp, NumNfe_nfetp)
		' The text built from listParams is placed before the SELECT. The same dictionary is
		' passed again to LoadFromSql, so the declarations and the bound values come from one
		' source.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
		' sWhere is still empty here, so the text ends with "WHERE " and the key condition is
		' added only in the final call.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
		' The key condition comes from the base class; the order of this line and the next is what
		' puts it after "WHERE ".
		sWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & sWhere, listParams, CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As NotaFiscalEntTotalProdutoColumnNames
		' This lazy creation means repeated calls return the same instance, not a fresh one each
		' time.
		If _columnNames Is Nothing Then
			_columnNames = New NotaFiscalEntTotalProdutoColumnNames
		End If
		Return _columnNames
	End Function

	''' <summary>
	''' This is the first key column. Its Short type must stay in step with the matching parameter
	''' of LoadByPrimaryKey and with s_Empresa_nfetp.
	''' </summary>
	Public Overridable Property Empresa_nfetp() As Short
		Get
			' GetField picks out the column, and GetShort converts the stored value to Short. What
			' happens on a null is left to the base helper; s_Empresa_nfetp checks IsColumnNull
			' before reading.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_nfetp, "Empresa_nfetp"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_nfetp, "Empresa_nfetp"), Value)
		End Set
	End Property

	''' <summary>
	''' This is the second key column. It is an Integer, like the NumNfe_nfetp parameter of
	''' LoadByPrimaryKey.
	''' </summary>
	Public Overridable Property NumNfe_nfetp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumNfe_nfetp, "NumNfe_nfetp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumNfe_nfetp, "NumNfe_nfetp"), Value)
		End Set
	End Property

	''' <summary>
	''' This is the first of the Double-typed value columns. Each of them uses the
	''' GetDouble/SetDouble pair, so changing the column type means changing both helpers in the
	''' property.
	''' </summary>
	Public Overridable Property ValTotProd_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValTotProd_nfetp, "ValTotProd_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValTotProd_nfetp, "ValTotProd_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property ValBaseIcms_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseIcms_nfetp, "ValBaseIcms_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValBaseIcms_nfetp, "ValBaseIcms_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property ValIcms_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValIcms_nfetp, "ValIcms_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValIcms_nfetp, "ValIcms_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property ValBaseIcmsSub_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseIcmsSub_nfetp, "ValBaseIcmsSub_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValBaseIcmsSub_nfetp, "ValBaseIcmsSub_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property ValIcmsSub_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValIcmsSub_nfetp, "ValIcmsSub_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValIcmsSub_nfetp, "ValIcmsSub_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property ValFrete_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValFrete_nfetp, "ValFrete_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValFrete_nfetp, "ValFrete_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property ValSeguro_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValSeguro_nfetp, "ValSeguro_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValSeguro_nfetp, "ValSeguro_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property ValIpi_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValIpi_nfetp, "ValIpi_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValIpi_nfetp, "ValIpi_nfetp"), Value)
		End Set
	End Property

	''' <summary>
	''' The Boolean flag columns all follow one pattern, GetBoolean/SetBoolean on their own column.
	''' Each flag is stored independently, and nothing here ties a flag to the Double value whose
	''' name it shares.
	''' </summary>
	Public Overridable Property SomaTotNFIcmsSub_nfetp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.SomaTotNFIcmsSub_nfetp, "SomaTotNFIcmsSub_nfetp"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.SomaTotNFIcmsSub_nfetp, "SomaTotNFIcmsSub_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property IncideIcmsFrete_nfetp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.IncideIcmsFrete_nfetp, "IncideIcmsFrete_nfetp"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.IncideIcmsFrete_nfetp, "IncideIcmsFrete_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property SomaTotNfFrete_nfetp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.SomaTotNfFrete_nfetp, "SomaTotNfFrete_nfetp"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.SomaTotNfFrete_nfetp, "SomaTotNfFrete_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property IncideIcmsSeguro_nfetp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.IncideIcmsSeguro_nfetp, "IncideIcmsSeguro_nfetp"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.IncideIcmsSeguro_nfetp, "IncideIcmsSeguro_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property SomaTotNfSeguro_nfetp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.SomaTotNfSeguro_nfetp, "SomaTotNfSeguro_nfetp"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.SomaTotNfSeguro_nfetp, "SomaTotNfSeguro_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property IncideIcmsDespAcess_nfetp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.IncideIcmsDespAcess_nfetp, "IncideIcmsDespAcess_nfetp"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.IncideIcmsDespAcess_nfetp, "IncideIcmsDespAcess_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property SomaTotNfDespAcess_nfetp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.SomaTotNfDespAcess_nfetp, "SomaTotNfDespAcess_nfetp"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.SomaTotNfDespAcess_nfetp, "SomaTotNfDespAcess_nfetp"), Value)
		End Set
	End Property

	''' <summary>
	''' The Double columns resume here after the block of flags. Their position in the class has no
	''' effect on the order of the columns in the row.
	''' </summary>
	Public Overridable Property ValDesconto_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValDesconto_nfetp, "ValDesconto_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValDesconto_nfetp, "ValDesconto_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property ValDespAcess_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValDespAcess_nfetp, "ValDespAcess_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValDespAcess_nfetp, "ValDespAcess_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property ValBaseIPI_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseIPI_nfetp, "ValBaseIPI_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValBaseIPI_nfetp, "ValBaseIPI_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property ValBasePisCredito_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValBasePisCredito_nfetp, "ValBasePisCredito_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValBasePisCredito_nfetp, "ValBasePisCredito_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property ValPisCredito_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValPisCredito_nfetp, "ValPisCredito_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValPisCredito_nfetp, "ValPisCredito_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property ValBaseCofinsCredito_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseCofinsCredito_nfetp, "ValBaseCofinsCredito_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValBaseCofinsCredito_nfetp, "ValBaseCofinsCredito_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property ValCofinsCredito_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValCofinsCredito_nfetp, "ValCofinsCredito_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValCofinsCredito_nfetp, "ValCofinsCredito_nfetp"), Value)
		End Set
	End Property

	''' <summary>
	''' These flags work like the earlier Incide/SomaTot flags, each read and written alone.
	''' </summary>
	Public Overridable Property IncideIPIFrete_nfetp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.IncideIPIFrete_nfetp, "IncideIPIFrete_nfetp"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.IncideIPIFrete_nfetp, "IncideIPIFrete_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property IncideIPISeguro_nfetp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.IncideIPISeguro_nfetp, "IncideIPISeguro_nfetp"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.IncideIPISeguro_nfetp, "IncideIPISeguro_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property IncideIPIDespAcess_nfetp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.IncideIPIDespAcess_nfetp, "IncideIPIDespAcess_nfetp"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.IncideIPIDespAcess_nfetp, "IncideIPIDespAcess_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property IncideIPIDesconto_nfetp() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.IncideIPIDesconto_nfetp, "IncideIPIDesconto_nfetp"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.IncideIPIDesconto_nfetp, "IncideIPIDesconto_nfetp"), Value)
		End Set
	End Property

	''' <summary>
	''' Same Double pattern as the earlier value columns. Nothing in this class computes this value
	''' from other columns.
	''' </summary>
	Public Overridable Property ValBaseCBSIBS_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValBaseCBSIBS_nfetp, "ValBaseCBSIBS_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValBaseCBSIBS_nfetp, "ValBaseCBSIBS_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property ValCBS_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValCBS_nfetp, "ValCBS_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValCBS_nfetp, "ValCBS_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property ValIBSUF_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValIBSUF_nfetp, "ValIBSUF_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValIBSUF_nfetp, "ValIBSUF_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property ValIBSMunicipio_nfetp() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValIBSMunicipio_nfetp, "ValIBSMunicipio_nfetp"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValIBSMunicipio_nfetp, "ValIBSMunicipio_nfetp"), Value)
		End Set
	End Property

	''' <summary>
	''' The integer columns use GetInteger/SetInteger, the same helpers as the NumNfe_nfetp key,
	''' though they are not part of the key.
	''' </summary>
	Public Overridable Property NumCimpCBS_nfetp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCimpCBS_nfetp, "NumCimpCBS_nfetp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCimpCBS_nfetp, "NumCimpCBS_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property NumCimpIBSUF_nfetp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCimpIBSUF_nfetp, "NumCimpIBSUF_nfetp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCimpIBSUF_nfetp, "NumCimpIBSUF_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property NumCimpIBSMun_nfetp() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCimpIBSMun_nfetp, "NumCimpIBSMun_nfetp"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCimpIBSMun_nfetp, "NumCimpIBSMun_nfetp"), Value)
		End Set
	End Property

	''' <summary>
	''' The string columns are passed through GetString/SetString as they are. Unlike the s_
	''' properties, these make no null-to-empty conversion here.
	''' </summary>
	Public Overridable Property CodImpostoCBS_nfetp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodImpostoCBS_nfetp, "CodImpostoCBS_nfetp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodImpostoCBS_nfetp, "CodImpostoCBS_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property CodImpostoIBSUF_nfetp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodImpostoIBSUF_nfetp, "CodImpostoIBSUF_nfetp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodImpostoIBSUF_nfetp, "CodImpostoIBSUF_nfetp"), Value)
		End Set
	End Property

	Public Overridable Property CodImpostoIBSMun_nfetp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodImpostoIBSMun_nfetp, "CodImpostoIBSMun_nfetp"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodImpostoIBSMun_nfetp, "CodImpostoIBSMun_nfetp"), Value)
		End Set
	End Property

	''' <summary>
	''' This is the string view of the first key. Null and String.Empty are treated as the same
	''' state in both directions: reading a null column gives "", and writing "" sets the column to
	''' null.
	''' </summary>
	Public Overridable Property s_Empresa_nfetp() As String
		Get
			' The null check runs before GetField, so a null column never reaches the Short
			' conversion.
			If MyBase.IsColumnNull("Empresa_nfetp") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_nfetp, "Empresa_nfetp"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB's = operator treats Nothing as an empty string, so assigning Nothing also sets
			' the column to null. A value such as " " is not empty and goes on to be parsed.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_nfetp")
			Else
				' The value is written through the Empresa_nfetp property rather than SetShort, so
				' a subclass override of that setter also applies to string writes. Parsing is
				' left to the base SetShortAsString.
				Me.Empresa_nfetp = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null-to-empty mapping as s_Empresa_nfetp, but for the Integer key. The two accessors
	''' differ only in the column and the converters.
	''' </summary>
	Public Overridable Property s_NumNfe_nfetp() As String
		Get
			' If the column is null, this returns "" without touching GetIntegerAsString.
			If MyBase.IsColumnNull("NumNfe_nfetp") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNfe_nfetp, "NumNfe_nfetp"))
			End If
		End Get
		Set(ByVal Value As String)
			' Nothing compares equal to String.Empty here as well. Either one makes the column
			' null instead of storing zero.
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumNfe_nfetp")
			Else
				' The parsed value is routed through the overridable NumNfe_nfetp setter, keeping
				' one write path for this key column.
				Me.NumNfe_nfetp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

End Class
