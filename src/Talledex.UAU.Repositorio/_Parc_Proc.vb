' Maps the Parc_Proc table onto a SqlClientEntity subclass, so rows can be loaded and their
' columns read and written through typed properties. The constructor sets QuerySource, and both
' loaders build SQL text from it. They pass that text, a ListDictionary of parameters and
' adCmdText to the base LoadFromSql, which fills the entity. Each column property hands its
' MyFields member and column name to the base GetField and routes the result through the base
' getter or setter that matches the column's .NET type. The class is MustInherit, so a subclass is
' needed to create an instance. Loading a single row needs all four key values at once.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Parc_Proc
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields instance per entity, created with the object and read by every column property
	''' below. Each property passes its own member of this object to GetField together with the
	''' column name.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' These three start as Nothing. The code in this class only declares them and never reads or
	''' assigns them afterwards.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Sets the source table before any load can run. Both LoadAll and LoadByPrimaryKey read
	''' QuerySource at call time, so a subclass that changes it after construction changes the table
	''' both queries target.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "Parc_Proc"
	End Sub

	''' <summary>
	''' Adds nothing beyond the base call. Because it is an Overrides member that is not sealed, a
	''' subclass can override it again and still reach the base behaviour through this one.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Has no access modifier, so Visual Basic makes it Public. It reads every row of QuerySource
	''' with no filter and no parameters. The table name is concatenated without square brackets,
	''' unlike in LoadByPrimaryKey. For example, with the default QuerySource, the text sent is
	''' "SELECT * FROM Parc_Proc". The Boolean result is whatever LoadFromSql returns.
	''' </summary>
	Overloads Function LoadAll() As Boolean

		' Nothing is passed as the parameter collection because the statement has no placeholders.
		' No ListDictionary is allocated for it.
		Dim parameters As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads one row by its four-part key. The argument types match the key properties below:
	''' Empresa_proc and NumParc_Proc are Int16, Num_Proc is Int32, and Obra_Proc is String. If a
	''' key column's type changes, this signature and the matching property have to change together.
	''' The result is LoadFromSql's Boolean.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(Empresa_proc As Int16, NumParc_Proc As Int16, Num_Proc As Int32, Obra_Proc As String) As Boolean

		' Filled in a different order from the argument list: Empresa_proc, Num_Proc,
		' NumParc_Proc, then Obra_Proc. ListDictionary enumerates in insertion order, so anything
		' that walks this collection sees that sequence. ListDictionary.Add throws on a duplicate
		' key, so each of the four keys must be distinct.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim where_PrimaryKey As String = ""

		parameters.Add(_Parc_Proc.Parameters.Empresa_proc, Empresa_proc)
		parameters.Add(_Parc_Proc.Parameters.Num_Proc, Num_Proc)
		parameters.Add(_Parc_Proc.Parameters.NumParc_Proc, NumParc_Proc)
		parameters.Add(_Parc_Proc.Parameters.Obra_Proc, Obra_Proc)

		' The parameter-declaration text built from the dictionary comes first in the batch. The
		' SELECT appended next can then refer to those parameters.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' At this point where_PrimaryKey is still the empty string, so this line ends the
		' statement with "WHERE ". The actual condition is appended on the return line. Worked
		' example: a call with (1, 2, 345, "A1") produces the declaration text, then "SELECT *
		' FROM [Parc_Proc] WHERE ", then whatever GetWherePrimaryKey returns.
		strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where_PrimaryKey
		' The key condition comes from the base class and is not built from the arguments here.
		' The argument values reach the database only through the parameters dictionary.
		where_PrimaryKey = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSQL + where_PrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Creates the column-names object on the first call and caches it in _columnNamesCOM. Every
	''' later call on the same entity returns that same instance rather than a new one.
	''' </summary>
	Function ColumnNamesCOM() As Parc_ProcColumnNames

		If (_columnNamesCOM Is Nothing) Then
			_columnNamesCOM = New Parc_ProcColumnNames()
		End If
		
		Return _columnNamesCOM
	
	End Function

	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called. That method is the only place that
	''' assigns it.
	''' </summary>
	Private _columnNamesCOM As Parc_ProcColumnNames

#Region "Fields Methods"

       ''' <summary>
       ''' First of the four key columns used by LoadByPrimaryKey. It is read and written through
       ''' GetShort and SetShort because the property is Int16. A setter's Value reaches the row
       ''' only through SetShort, so the getter reflects whatever the base class then holds.
       ''' </summary>
       Public Overridable Property Empresa_proc() As System.Int16

           Get
               Return MyBase.GetShort(MyBase.GetField(fields.Empresa_proc, "Empresa_proc"))
           End Get

           Set(ByVal Value As System.Int16)
               MyBase.SetShort(MyBase.GetField(fields.Empresa_proc, "Empresa_proc"), Value)
           End Set

       End Property

       ''' <summary>
       ''' Key column held as a String and routed through GetString and SetString. It is the last
       ''' entry added to the parameters in LoadByPrimaryKey, although it is the fourth argument
       ''' there too.
       ''' </summary>
       Public Overridable Property Obra_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.Obra_Proc, "Obra_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.Obra_Proc, "Obra_Proc"), Value)
           End Set

       End Property

       ''' <summary>
       ''' The only Int32 column in this class, and also a key column. It goes through GetInteger
       ''' and SetInteger rather than the Short accessors, matching its Integer parameter in
       ''' LoadByPrimaryKey.
       ''' </summary>
       Public Overridable Property Num_Proc() As System.Int32

           Get
               Return MyBase.GetInteger(MyBase.GetField(fields.Num_Proc, "Num_Proc"))
           End Get

           Set(ByVal Value As System.Int32)
               MyBase.SetInteger(MyBase.GetField(fields.Num_Proc, "Num_Proc"), Value)
           End Set

       End Property

       ''' <summary>
       ''' Key column of type Int16, like Empresa_proc. In LoadByPrimaryKey it is the second
       ''' argument but the third parameter added.
       ''' </summary>
       Public Overridable Property NumParc_Proc() As System.Int16

           Get
               Return MyBase.GetShort(MyBase.GetField(fields.NumParc_Proc, "NumParc_Proc"))
           End Get

           Set(ByVal Value As System.Int16)
               MyBase.SetShort(MyBase.GetField(fields.NumParc_Proc, "NumParc_Proc"), Value)
           End Set

       End Property

       ''' <summary>
       ''' First DateTime column. Every DateTime property in this region uses the GetDateTime and
       ''' SetDateTime pair with its own MyFields member.
       ''' </summary>
       Public Overridable Property DtVencParc_Proc() As System.DateTime

           Get
               Return MyBase.GetDateTime(MyBase.GetField(fields.DtVencParc_Proc, "DtVencParc_Proc"))
           End Get

           Set(ByVal Value As System.DateTime)
               MyBase.SetDateTime(MyBase.GetField(fields.DtVencParc_Proc, "DtVencParc_Proc"), Value)
           End Set

       End Property

       Public Overridable Property DtPagParc_Proc() As System.DateTime

           Get
               Return MyBase.GetDateTime(MyBase.GetField(fields.DtPagParc_Proc, "DtPagParc_Proc"))
           End Get

           Set(ByVal Value As System.DateTime)
               MyBase.SetDateTime(MyBase.GetField(fields.DtPagParc_Proc, "DtPagParc_Proc"), Value)
           End Set

       End Property

       ''' <summary>
       ''' First Double column. AcrescParc_Proc, DescParc_Proc and VlDocFisc_Proc use the same
       ''' GetDouble and SetDouble pair, so all four share whatever conversion the base class
       ''' applies.
       ''' </summary>
       Public Overridable Property ValorParc_Proc() As System.Double

           Get
               Return MyBase.GetDouble(MyBase.GetField(fields.ValorParc_Proc, "ValorParc_Proc"))
           End Get

           Set(ByVal Value As System.Double)
               MyBase.SetDouble(MyBase.GetField(fields.ValorParc_Proc, "ValorParc_Proc"), Value)
           End Set

       End Property

       ''' <summary>
       ''' First Byte column. Byte properties go through GetByte and SetByte, so values are limited
       ''' to 0 to 255 on the .NET side.
       ''' </summary>
       Public Overridable Property ProvParc_Proc() As System.Byte

           Get
               Return MyBase.GetByte(MyBase.GetField(fields.ProvParc_Proc, "ProvParc_Proc"))
           End Get

           Set(ByVal Value As System.Byte)
               MyBase.SetByte(MyBase.GetField(fields.ProvParc_Proc, "ProvParc_Proc"), Value)
           End Set

       End Property

       Public Overridable Property VlDocFisc_Proc() As System.Double

           Get
               Return MyBase.GetDouble(MyBase.GetField(fields.VlDocFisc_Proc, "VlDocFisc_Proc"))
           End Get

           Set(ByVal Value As System.Double)
               MyBase.SetDouble(MyBase.GetField(fields.VlDocFisc_Proc, "VlDocFisc_Proc"), Value)
           End Set

       End Property

       ''' <summary>
       ''' The column name string here keeps the lowercase "proc" suffix. Since GetField receives
       ''' this literal, it must keep matching the row's column name exactly as written.
       ''' </summary>
       Public Overridable Property StatusParc_proc() As System.Byte

           Get
               Return MyBase.GetByte(MyBase.GetField(fields.StatusParc_proc, "StatusParc_proc"))
           End Get

           Set(ByVal Value As System.Byte)
               MyBase.SetByte(MyBase.GetField(fields.StatusParc_proc, "StatusParc_proc"), Value)
           End Set

       End Property

       ''' <summary>
       ''' Int16 like the key columns, but it is not a key and plays no part in LoadByPrimaryKey.
       ''' </summary>
       Public Overridable Property BanContParc_proc() As System.Int16

           Get
               Return MyBase.GetShort(MyBase.GetField(fields.BanContParc_proc, "BanContParc_proc"))
           End Get

           Set(ByVal Value As System.Int16)
               MyBase.SetShort(MyBase.GetField(fields.BanContParc_proc, "BanContParc_proc"), Value)
           End Set

       End Property

       ''' <summary>
       ''' String column routed through GetString and SetString. Like the other String properties,
       ''' it has no length check in this class, so any limit is left to the base accessor or the
       ''' database.
       ''' </summary>
       Public Overridable Property Conta_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.Conta_Proc, "Conta_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.Conta_Proc, "Conta_Proc"), Value)
           End Set

       End Property

       Public Overridable Property TipopagParc_proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.TipopagParc_proc, "TipopagParc_proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.TipopagParc_proc, "TipopagParc_proc"), Value)
           End Set

       End Property

       Public Overridable Property PrioParc_Proc() As System.Byte

           Get
               Return MyBase.GetByte(MyBase.GetField(fields.PrioParc_Proc, "PrioParc_Proc"))
           End Get

           Set(ByVal Value As System.Byte)
               MyBase.SetByte(MyBase.GetField(fields.PrioParc_Proc, "PrioParc_Proc"), Value)
           End Set

       End Property

       Public Overridable Property UsrConfDt_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.UsrConfDt_Proc, "UsrConfDt_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.UsrConfDt_Proc, "UsrConfDt_Proc"), Value)
           End Set

       End Property

       Public Overridable Property UsrConfVl_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.UsrConfVl_Proc, "UsrConfVl_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.UsrConfVl_Proc, "UsrConfVl_Proc"), Value)
           End Set

       End Property

       Public Overridable Property UsrConfQdade_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.UsrConfQdade_Proc, "UsrConfQdade_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.UsrConfQdade_Proc, "UsrConfQdade_Proc"), Value)
           End Set

       End Property

       Public Overridable Property UsrConfEmiss_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.UsrConfEmiss_Proc, "UsrConfEmiss_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.UsrConfEmiss_Proc, "UsrConfEmiss_Proc"), Value)
           End Set

       End Property

       Public Overridable Property Conf_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.Conf_Proc, "Conf_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.Conf_Proc, "Conf_Proc"), Value)
           End Set

       End Property

       ''' <summary>
       ''' Byte column accessed in the same way as StatusParc_proc and ProvParc_Proc.
       ''' </summary>
       Public Overridable Property ConfEmissao_Proc() As System.Byte

           Get
               Return MyBase.GetByte(MyBase.GetField(fields.ConfEmissao_Proc, "ConfEmissao_Proc"))
           End Get

           Set(ByVal Value As System.Byte)
               MyBase.SetByte(MyBase.GetField(fields.ConfEmissao_Proc, "ConfEmissao_Proc"), Value)
           End Set

       End Property

       Public Overridable Property TipoChq_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.TipoChq_Proc, "TipoChq_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.TipoChq_Proc, "TipoChq_Proc"), Value)
           End Set

       End Property

       Public Overridable Property ChqNome_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.ChqNome_Proc, "ChqNome_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.ChqNome_Proc, "ChqNome_Proc"), Value)
           End Set

       End Property

       Public Overridable Property AcrescParc_Proc() As System.Double

           Get
               Return MyBase.GetDouble(MyBase.GetField(fields.AcrescParc_Proc, "AcrescParc_Proc"))
           End Get

           Set(ByVal Value As System.Double)
               MyBase.SetDouble(MyBase.GetField(fields.AcrescParc_Proc, "AcrescParc_Proc"), Value)
           End Set

       End Property

       Public Overridable Property DescParc_Proc() As System.Double

           Get
               Return MyBase.GetDouble(MyBase.GetField(fields.DescParc_Proc, "DescParc_Proc"))
           End Get

           Set(ByVal Value As System.Double)
               MyBase.SetDouble(MyBase.GetField(fields.DescParc_Proc, "DescParc_Proc"), Value)
           End Set

       End Property

       Public Overridable Property DocEntreg_Proc() As System.Byte

           Get
               Return MyBase.GetByte(MyBase.GetField(fields.DocEntreg_Proc, "DocEntreg_Proc"))
           End Get

           Set(ByVal Value As System.Byte)
               MyBase.SetByte(MyBase.GetField(fields.DocEntreg_Proc, "DocEntreg_Proc"), Value)
           End Set

       End Property

       ''' <summary>
       ''' One of three DateTime columns (DataConfDt, DataConfVl, DataConfQdade) that pair with the
       ''' String columns UsrConfDt, UsrConfVl and UsrConfQdade above. Each has its own MyFields
       ''' member and column literal.
       ''' </summary>
       Public Overridable Property DataConfDt_Proc() As System.DateTime

           Get
               Return MyBase.GetDateTime(MyBase.GetField(fields.DataConfDt_Proc, "DataConfDt_Proc"))
           End Get

           Set(ByVal Value As System.DateTime)
               MyBase.SetDateTime(MyBase.GetField(fields.DataConfDt_Proc, "DataConfDt_Proc"), Value)
           End Set

       End Property

       Public Overridable Property DataConfVl_Proc() As System.DateTime

           Get
               Return MyBase.GetDateTime(MyBase.GetField(fields.DataConfVl_Proc, "DataConfVl_Proc"))
           End Get

           Set(ByVal Value As System.DateTime)
               MyBase.SetDateTime(MyBase.GetField(fields.DataConfVl_Proc, "DataConfVl_Proc"), Value)
           End Set

       End Property

       Public Overridable Property DataConfQdade_Proc() As System.DateTime

           Get
               Return MyBase.GetDateTime(MyBase.GetField(fields.DataConfQdade_Proc, "DataConfQdade_Proc"))
           End Get

           Set(ByVal Value As System.DateTime)
               MyBase.SetDateTime(MyBase.GetField(fields.DataConfQdade_Proc, "DataConfQdade_Proc"), Value)
           End Set

       End Property

       Public Overridable Property CodigoBarra_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.CodigoBarra_Proc, "CodigoBarra_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.CodigoBarra_Proc, "CodigoBarra_Proc"), Value)
           End Set

       End Property

       ''' <summary>
       ''' Byte column. Its getter and setter mirror StatusParc_proc but use a separate field and a
       ''' separate column name.
       ''' </summary>
       Public Overridable Property StatusBoleto_Proc() As System.Byte

           Get
               Return MyBase.GetByte(MyBase.GetField(fields.StatusBoleto_Proc, "StatusBoleto_Proc"))
           End Get

           Set(ByVal Value As System.Byte)
               MyBase.SetByte(MyBase.GetField(fields.StatusBoleto_Proc, "StatusBoleto_Proc"), Value)
           End Set

       End Property

       Public Overridable Property Grupo_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.Grupo_Proc, "Grupo_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.Grupo_Proc, "Grupo_Proc"), Value)
           End Set

       End Property

       Public Overridable Property DocFiscal_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.DocFiscal_Proc, "DocFiscal_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.DocFiscal_Proc, "DocFiscal_Proc"), Value)
           End Set

       End Property

       Public Overridable Property ObsPag_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.ObsPag_Proc, "ObsPag_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.ObsPag_Proc, "ObsPag_Proc"), Value)
           End Set

       End Property

       Public Overridable Property ObsEntreg_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.ObsEntreg_Proc, "ObsEntreg_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.ObsEntreg_Proc, "ObsEntreg_Proc"), Value)
           End Set

       End Property

       ''' <summary>
       ''' DateTime column accessed through the same GetDateTime and SetDateTime pair as the other
       ''' date properties.
       ''' </summary>
       Public Overridable Property DtDocFisc_Proc() As System.DateTime

           Get
               Return MyBase.GetDateTime(MyBase.GetField(fields.DtDocFisc_Proc, "DtDocFisc_Proc"))
           End Get

           Set(ByVal Value As System.DateTime)
               MyBase.SetDateTime(MyBase.GetField(fields.DtDocFisc_Proc, "DtDocFisc_Proc"), Value)
           End Set

       End Property

       Public Overridable Property DtEnvio_Proc() As System.DateTime

           Get
               Return MyBase.GetDateTime(MyBase.GetField(fields.DtEnvio_Proc, "DtEnvio_Proc"))
           End Get

           Set(ByVal Value As System.DateTime)
               MyBase.SetDateTime(MyBase.GetField(fields.DtEnvio_Proc, "DtEnvio_Proc"), Value)
           End Set

       End Property

       Public Overridable Property AgCedente_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.AgCedente_Proc, "AgCedente_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.AgCedente_Proc, "AgCedente_Proc"), Value)
           End Set

       End Property

       Public Overridable Property CodigoCedente_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.CodigoCedente_Proc, "CodigoCedente_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.CodigoCedente_Proc, "CodigoCedente_Proc"), Value)
           End Set

       End Property

       Public Overridable Property NossoNumero_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.NossoNumero_Proc, "NossoNumero_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.NossoNumero_Proc, "NossoNumero_Proc"), Value)
           End Set

       End Property

       Public Overridable Property ObraFisc_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.ObraFisc_Proc, "ObraFisc_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.ObraFisc_Proc, "ObraFisc_Proc"), Value)
           End Set

       End Property

       Public Overridable Property EndEntr_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.EndEntr_Proc, "EndEntr_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.EndEntr_Proc, "EndEntr_Proc"), Value)
           End Set

       End Property

       Public Overridable Property EndPag_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.EndPag_Proc, "EndPag_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.EndPag_Proc, "EndPag_Proc"), Value)
           End Set

       End Property

       ''' <summary>
       ''' Second Int16 column outside the key, alongside BanContParc_proc. It is read with GetShort
       ''' even though it shares nothing with the key handling.
       ''' </summary>
       Public Overridable Property NumReg_Proc() As System.Int16

           Get
               Return MyBase.GetShort(MyBase.GetField(fields.NumReg_Proc, "NumReg_Proc"))
           End Get

           Set(ByVal Value As System.Int16)
               MyBase.SetShort(MyBase.GetField(fields.NumReg_Proc, "NumReg_Proc"), Value)
           End Set

       End Property

       Public Overridable Property HistLanc_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.HistLanc_Proc, "HistLanc_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.HistLanc_Proc, "HistLanc_Proc"), Value)
           End Set

       End Property

       Public Overridable Property CategMovFin_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.CategMovFin_Proc, "CategMovFin_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.CategMovFin_Proc, "CategMovFin_Proc"), Value)
           End Set

       End Property

       Public Overridable Property HistLancPago_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.HistLancPago_Proc, "HistLancPago_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.HistLancPago_Proc, "HistLancPago_Proc"), Value)
           End Set

       End Property

       ''' <summary>
       ''' Last column property in the region. Adding a column means adding a MyFields member and a
       ''' property whose GetField call passes that member and the exact column name, using the
       ''' typed accessor pair that matches the column's .NET type.
       ''' </summary>
       Public Overridable Property ConvenioConta_Proc() As System.String

           Get
               Return MyBase.GetString(MyBase.GetField(fields.ConvenioConta_Proc, "ConvenioConta_Proc"))
           End Get

           Set(ByVal Value As System.String)
               MyBase.SetString(MyBase.GetField(fields.ConvenioConta_Proc, "ConvenioConta_Proc"), Value)
           End Set

       End Property

#End Region

End Class
