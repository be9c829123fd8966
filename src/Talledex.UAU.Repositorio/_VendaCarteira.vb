' Maps the VendaCarteira table onto a row-set entity built on SqlClientEntity. Typed and text
' properties read and write the current row through per-instance field slots, and the Parameters
' factories give each column a typed command parameter. The Where, Aggregate and Joins builders
' register conditions, aggregates and joins on the entity's Query, and keep them until their reset
' methods run. The insert, update and delete commands all come from one ordered parameter list
' that ends with the identity key. The record-based AddNew, Insert, Alter and Delete check a
' VendaCarteiraInfo first and then change the database, the loaded rows, or both; GetInfoData
' copies the current row back into a record.
#Region "Includes"
Imports System.Text
Imports System.Collections.Specialized

Imports System.Data
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
#End Region

''' <summary>
''' Base entity for the VendaCarteira table. It provides typed column access, where, aggregate
''' and join builders, the insert, update and delete commands, and record-based add, insert,
''' alter and delete. Concrete entities such as VendaCarteira derive from it.
''' </summary>
Public MustInherit Class _VendaCarteira
	Inherits SqlClientEntity

	''' <summary>
	''' Construction only sets the table name. No rows exist on the entity until LoadAll,
	''' LoadByPrimaryKey or another base load runs, so RowCount-based logic such as Item,
	''' AddNew(record) and Delete(record) sees an empty set until then.
	''' </summary>
	Public Sub New() 
		' QuerySource is the table name used by every statement and query condition built in
		' this class.
		Me.QuerySource = "VendaCarteira"
	End Sub

	''' <summary>
	''' Adds an empty row through the base class only. AddNew(record) calls MyBase.AddNew directly
	''' rather than Me.AddNew, so an override of this method in a derived entity does not run on
	''' that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Returns the Boolean from LoadFromSql unchanged. The table name is placed in the text without
	''' brackets here, unlike LoadByPrimaryKey and the delete command, so QuerySource has to stay a
	''' plain identifier for this statement to parse.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parameters As ListDictionary = Nothing
		
		' No parameters are passed because the statement has no placeholders; every row of the
		' table is loaded.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

		
	End Function

	''' <summary>
	''' Overridable, so a derived entity can replace how a single row is loaded. The key value
	''' travels only as a bound parameter and is never spliced into the SQL text, and the Boolean
	''' result is whatever LoadFromSql returns for the filtered query.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Id_vc as Integer) As Boolean

		' One dictionary feeds both the declarations and LoadFromSql, so the declared names and
		' the bound values always come from the same single entry.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		
		' The dictionary key is a new Parameter object built by Parameters.Id_vc, paired with
		' the key value to search for.
		parameters.Add(_VendaCarteira.Parameters.Id_vc, id_vc)
		

		
		' The parameter declarations come first so that the SELECT and the key condition can
		' use the declared names.
		Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		
		' wherePrimaryKey is empty, so the text ends at "WHERE ". The key condition comes from
		' GetWherePrimaryKey, appended in the LoadFromSql call, and must follow at once.
		query += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		

		' For Id_vc 42 the text is the parameter declarations, then SELECT * FROM [VendaCarteira]
		' WHERE, then the condition from GetWherePrimaryKey, and 42 is bound through the
		' dictionary. The condition has to be appended here because the query string ends at
		' WHERE.
		Return MyBase.LoadFromSql(query + Me.GetWherePrimaryKey(), parameters, CommandTypeEnum.adCmdText)

	End Function
	
	''' <summary>
	''' These names must match the table's columns exactly. They also serve as keys for join
	''' conditions and for the null checks on rows.
	''' </summary>
	<ComVisible(false)> _
	Public Class ColumnNames
		
		''' <summary>
		''' The single key and identity column. GetPrimaryKeyFields and GetIdentityField both return
		''' this text, and LoadByPrimaryKey, FindByPrimaryKey lookups and the delete command all
		''' search on it.
		''' </summary>
		Public Const Id_vc As String = "Id_vc"
		''' <summary>
		''' One of the eight columns whose NULL AddNew(record) carries across and GetInfoData skips,
		''' the others being UsrAprov, DataAprov, UsrDesaprov, DataDesaprov, IdHistorico, Produto
		''' and IdCrgc.
		''' </summary>
		Public Const Anexos_vc As String = "Anexos_vc"
		''' <summary>
		''' AddNew(record) copies this column without a NULL check, and GetInfoData reads it back
		''' the same way.
		''' </summary>
		Public Const StatusContrato_vc As String = "StatusContrato_vc"
		''' <summary>
		''' Required by ValidaDadosNotNull, which reports a missing value under this same text, so
		''' renaming the constant changes the error text as well.
		''' </summary>
		Public Const NumeroContrato_vc As String = "NumeroContrato_vc"
		''' <summary>
		''' Required by ValidaDadosNotNull and sized at 150 characters by its parameter.
		''' </summary>
		Public Const Descricao_vc As String = "Descricao_vc"
		''' <summary>
		''' Copied by AddNew(record) and GetInfoData without a NULL check.
		''' </summary>
		Public Const Empresa_vc As String = "Empresa_vc"
		''' <summary>
		''' A required date; ValidaDadosNotNull reports it when the record holds the midnight value.
		''' </summary>
		Public Const DataContrato_vc As String = "DataContrato_vc"
		''' <summary>
		''' Copied by AddNew(record) and GetInfoData without a NULL check.
		''' </summary>
		Public Const CompradorCarteira_vc As String = "CompradorCarteira_vc"
		''' <summary>
		''' A Bit column, exposed as Boolean and copied with no NULL check.
		''' </summary>
		Public Const RiscoContrato_vc As String = "RiscoContrato_vc"
		''' <summary>
		''' An Int column, copied with no NULL check in either direction.
		''' </summary>
		Public Const NumMven_vc As String = "NumMven_vc"
		''' <summary>
		''' A required date, reported by ValidaDadosNotNull when it holds the midnight value.
		''' </summary>
		Public Const DataVenda_vc As String = "DataVenda_vc"
		''' <summary>
		''' Required, and declared as VarChar of 5 characters by its parameter.
		''' </summary>
		Public Const ObraVenda_vc As String = "ObraVenda_vc"
		''' <summary>
		''' Required, and declared as VarChar of 8 characters, the same size as UsrAprov_vc and
		''' UsrDesaprov_vc.
		''' </summary>
		Public Const UsrCad_vc As String = "UsrCad_vc"
		''' <summary>
		''' A required date; ValidaDadosNotNull checks it the same way as DataContrato_vc.
		''' </summary>
		Public Const DataCad_vc As String = "DataCad_vc"
		''' <summary>
		''' May be NULL: AddNew(record) carries the NULL across and GetInfoData leaves the record's
		''' default in place.
		''' </summary>
		Public Const UsrAprov_vc As String = "UsrAprov_vc"
		''' <summary>
		''' A nullable date that ValidaDadosNotNull does not check, so a midnight value passes
		''' validation.
		''' </summary>
		Public Const DataAprov_vc As String = "DataAprov_vc"
		''' <summary>
		''' May be NULL, and is handled like UsrAprov_vc in AddNew(record) and GetInfoData.
		''' </summary>
		Public Const UsrDesaprov_vc As String = "UsrDesaprov_vc"
		''' <summary>
		''' A nullable date, with the same handling as DataAprov_vc.
		''' </summary>
		Public Const DataDesaprov_vc As String = "DataDesaprov_vc"
		''' <summary>
		''' A nullable Int, carried across as NULL by AddNew(record).
		''' </summary>
		Public Const IdHistorico_vc As String = "IdHistorico_vc"
		''' <summary>
		''' A required date, checked by ValidaDadosNotNull.
		''' </summary>
		Public Const DtInicioVencimento_vc As String = "DtInicioVencimento_vc"
		''' <summary>
		''' A required date. Nothing in this class compares it with DtInicioVencimento_vc, so their
		''' order is not checked here.
		''' </summary>
		Public Const DtFinalVencimento_vc As String = "DtFinalVencimento_vc"
		''' <summary>
		''' A Bit column, copied with no NULL check.
		''' </summary>
		Public Const SomarDespesaVenda_vc As String = "SomarDespesaVenda_vc"
		''' <summary>
		''' A Bit column, copied with no NULL check.
		''' </summary>
		Public Const ConsiderarReceitaFinanceira_vc As String = "ConsiderarReceitaFinanceira_vc"
		''' <summary>
		''' A Bit column, copied with no NULL check.
		''' </summary>
		Public Const GerarVendaAntecipacao_vc As String = "GerarVendaAntecipacao_vc"
		''' <summary>
		''' The only column whose parameter is declared with an ADO type and a scale, rather than
		''' with SqlDbType.
		''' </summary>
		Public Const Valor_vc As String = "Valor_vc"
		''' <summary>
		''' A nullable Int, carried across as NULL by AddNew(record) and skipped by GetInfoData when
		''' NULL.
		''' </summary>
		Public Const Produto_vc As String = "Produto_vc"
		''' <summary>
		''' A Bit column, copied with no NULL check.
		''' </summary>
		Public Const PermitirReneg_vc As String = "PermitirReneg_vc"
		''' <summary>
		''' The last nullable Int. In CreateParameters it is the final column before Id_vc.
		''' </summary>
		Public Const IdCrgc_vc As String = "IdCrgc_vc"
	End Class
	
	''' <summary>
	''' Exposes the same names as instance properties for COM callers, since ColumnNames is
	''' hidden from COM.
	''' </summary>
	<ComClass()> _
	Public Class VendaCarteiraColumnNames
		
		''' <summary>
		''' Each property returns its ColumnNames constant rather than a literal, so the two classes
		''' cannot drift apart. A new column needs both a constant there and a property here.
		''' </summary>
		Public ReadOnly Property Id_vc() As String
			Get
				Return ColumnNames.Id_vc
			End Get
		End Property
			
		Public ReadOnly Property Anexos_vc() As String
			Get
				Return ColumnNames.Anexos_vc
			End Get
		End Property
			
		Public ReadOnly Property StatusContrato_vc() As String
			Get
				Return ColumnNames.StatusContrato_vc
			End Get
		End Property
			
		Public ReadOnly Property NumeroContrato_vc() As String
			Get
				Return ColumnNames.NumeroContrato_vc
			End Get
		End Property
			
		Public ReadOnly Property Descricao_vc() As String
			Get
				Return ColumnNames.Descricao_vc
			End Get
		End Property
			
		Public ReadOnly Property Empresa_vc() As String
			Get
				Return ColumnNames.Empresa_vc
			End Get
		End Property
			
		Public ReadOnly Property DataContrato_vc() As String
			Get
				Return ColumnNames.DataContrato_vc
			End Get
		End Property
			
		Public ReadOnly Property CompradorCarteira_vc() As String
			Get
				Return ColumnNames.CompradorCarteira_vc
			End Get
		End Property
			
		Public ReadOnly Property RiscoContrato_vc() As String
			Get
				Return ColumnNames.RiscoContrato_vc
			End Get
		End Property
			
		Public ReadOnly Property NumMven_vc() As String
			Get
				Return ColumnNames.NumMven_vc
			End Get
		End Property
			
		Public ReadOnly Property DataVenda_vc() As String
			Get
				Return ColumnNames.DataVenda_vc
			End Get
		End Property
			
		Public ReadOnly Property ObraVenda_vc() As String
			Get
				Return ColumnNames.ObraVenda_vc
			End Get
		End Property
			
		Public ReadOnly Property UsrCad_vc() As String
			Get
				Return ColumnNames.UsrCad_vc
			End Get
		End Property
			
		Public ReadOnly Property DataCad_vc() As String
			Get
				Return ColumnNames.DataCad_vc
			End Get
		End Property
			
		Public ReadOnly Property UsrAprov_vc() As String
			Get
				Return ColumnNames.UsrAprov_vc
			End Get
		End Property
			
		Public ReadOnly Property DataAprov_vc() As String
			Get
				Return ColumnNames.DataAprov_vc
			End Get
		End Property
			
		Public ReadOnly Property UsrDesaprov_vc() As String
			Get
				Return ColumnNames.UsrDesaprov_vc
			End Get
		End Property
			
		Public ReadOnly Property DataDesaprov_vc() As String
			Get
				Return ColumnNames.DataDesaprov_vc
			End Get
		End Property
			
		Public ReadOnly Property IdHistorico_vc() As String
			Get
				Return ColumnNames.IdHistorico_vc
			End Get
		End Property
			
		Public ReadOnly Property DtInicioVencimento_vc() As String
			Get
				Return ColumnNames.DtInicioVencimento_vc
			End Get
		End Property
			
		Public ReadOnly Property DtFinalVencimento_vc() As String
			Get
				Return ColumnNames.DtFinalVencimento_vc
			End Get
		End Property
			
		Public ReadOnly Property SomarDespesaVenda_vc() As String
			Get
				Return ColumnNames.SomarDespesaVenda_vc
			End Get
		End Property
			
		Public ReadOnly Property ConsiderarReceitaFinanceira_vc() As String
			Get
				Return ColumnNames.ConsiderarReceitaFinanceira_vc
			End Get
		End Property
			
		Public ReadOnly Property GerarVendaAntecipacao_vc() As String
			Get
				Return ColumnNames.GerarVendaAntecipacao_vc
			End Get
		End Property
			
		Public ReadOnly Property Valor_vc() As String
			Get
				Return ColumnNames.Valor_vc
			End Get
		End Property
			
		Public ReadOnly Property Produto_vc() As String
			Get
				Return ColumnNames.Produto_vc
			End Get
		End Property
			
		Public ReadOnly Property PermitirReneg_vc() As String
			Get
				Return ColumnNames.PermitirReneg_vc
			End Get
		End Property
			
		Public ReadOnly Property IdCrgc_vc() As String
			Get
				Return ColumnNames.IdCrgc_vc
			End Get
		End Property
	End Class

	''' <summary>
	''' Backing cache for ColumnNamesCOM. It stays Nothing until the first call.
	''' </summary>
	Private aur As VendaCarteiraColumnNames
	''' <summary>
	''' Created on first use and reused for the life of the entity.
	''' </summary>
	Public Function ColumnNamesCOM() as VendaCarteiraColumnNames
		' The class keeps no state of its own, so the single cached instance can be handed to
		' every caller of this entity.
		if aur is Nothing
		 	aur = new VendaCarteiraColumnNames()
		 End If
		 Return aur
	End Function

#Region "Properties"

	''' <summary>
	''' Id_vc is the identity column, and its value is assigned by the database on insert.
	''' </summary>
	Public Overridable Property Id_vc() As Integer
		Get
			' Passes both the slot from fields and the column name to GetField, and GetInteger
			' converts whatever comes back. Every typed property below follows this pattern with
			' its own slot, name and converter, so a new column needs a matching MyFields slot as
			' well as a ColumnNames constant.
			Return MyBase.GetInteger(MyBase.GetField(fields.Id_vc, ColumnNames.Id_vc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Id_vc, ColumnNames.Id_vc), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter, so values range from 0 to 255.
	''' </summary>
	Public Overridable Property Anexos_vc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_vc, ColumnNames.Anexos_vc))
		End Get
		Set(ByVal Value As Byte)
			' Byte arguments cannot leave the range 0 to 255, so an out-of-range number fails when
			' the caller converts it to Byte, before this setter runs.
			MyBase.SetByte(MyBase.GetField(fields.Anexos_vc, ColumnNames.Anexos_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A Byte column sent as TinyInt. AddNew(record) copies it without a NULL check, so a NULL in
	''' the source record does not reach this row as NULL.
	''' </summary>
	Public Overridable Property StatusContrato_vc() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.StatusContrato_vc, ColumnNames.StatusContrato_vc))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.StatusContrato_vc, ColumnNames.StatusContrato_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A String column, declared as VarChar of 25 characters in Parameters. ValidaDadosNotNull
	''' rejects a record where it is Nothing but lets an empty string through.
	''' </summary>
	Public Overridable Property NumeroContrato_vc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NumeroContrato_vc, ColumnNames.NumeroContrato_vc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.NumeroContrato_vc, ColumnNames.NumeroContrato_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A VarChar of 150 characters. It is required, so a record holding Nothing fails
	''' ValidaDadosNotNull before Insert, Alter or AddNew(record) change anything.
	''' </summary>
	Public Overridable Property Descricao_vc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_vc, ColumnNames.Descricao_vc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descricao_vc, ColumnNames.Descricao_vc), Value)
		End Set
	End Property

	''' <summary>
	''' Short matches the SmallInt parameter, so values range from -32768 to 32767.
	''' </summary>
	Public Overridable Property Empresa_vc() As Short
		Get
			' AddNew(record) copies this value without a NULL check, so the row always receives
			' the source record's Short.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vc, ColumnNames.Empresa_vc))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_vc, ColumnNames.Empresa_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A DateTime sent as SqlDbType.DateTime. ValidaDadosNotNull treats the midnight value as
	''' missing, so it must be set on a record before Insert, Alter or AddNew(record).
	''' </summary>
	Public Overridable Property DataContrato_vc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataContrato_vc, ColumnNames.DataContrato_vc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataContrato_vc, ColumnNames.DataContrato_vc), Value)
		End Set
	End Property

	''' <summary>
	''' An Int column that neither AddNew(record) nor GetInfoData checks for NULL.
	''' </summary>
	Public Overridable Property CompradorCarteira_vc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CompradorCarteira_vc, ColumnNames.CompradorCarteira_vc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CompradorCarteira_vc, ColumnNames.CompradorCarteira_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A Bit column exposed as Boolean. Its text form goes through GetBooleanAsString and
	''' SetBooleanAsString, so the accepted spellings come from the base class.
	''' </summary>
	Public Overridable Property RiscoContrato_vc() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.RiscoContrato_vc, ColumnNames.RiscoContrato_vc))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.RiscoContrato_vc, ColumnNames.RiscoContrato_vc), Value)
		End Set
	End Property

	''' <summary>
	''' An Int column copied with no NULL check in either direction.
	''' </summary>
	Public Overridable Property NumMven_vc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumMven_vc, ColumnNames.NumMven_vc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumMven_vc, ColumnNames.NumMven_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A required date, handled like DataContrato_vc by ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property DataVenda_vc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataVenda_vc, ColumnNames.DataVenda_vc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataVenda_vc, ColumnNames.DataVenda_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A VarChar of 5 characters and required, so a record holding Nothing is rejected.
	''' </summary>
	Public Overridable Property ObraVenda_vc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraVenda_vc, ColumnNames.ObraVenda_vc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraVenda_vc, ColumnNames.ObraVenda_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A VarChar of 8 characters and required by ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property UsrCad_vc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_vc, ColumnNames.UsrCad_vc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_vc, ColumnNames.UsrCad_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A required date, checked against the midnight value before any save.
	''' </summary>
	Public Overridable Property DataCad_vc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_vc, ColumnNames.DataCad_vc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_vc, ColumnNames.DataCad_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A VarChar of 8 characters that may be NULL. AddNew(record) copies a NULL across, and
	''' GetInfoData leaves the record's default when the row holds NULL.
	''' </summary>
	Public Overridable Property UsrAprov_vc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_vc, ColumnNames.UsrAprov_vc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAprov_vc, ColumnNames.UsrAprov_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A nullable date that is not validated, so any DateTime, the midnight value included, reaches
	''' the row.
	''' </summary>
	Public Overridable Property DataAprov_vc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprov_vc, ColumnNames.DataAprov_vc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAprov_vc, ColumnNames.DataAprov_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A VarChar of 8 characters that may be NULL, with the same NULL handling as UsrAprov_vc.
	''' </summary>
	Public Overridable Property UsrDesaprov_vc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrDesaprov_vc, ColumnNames.UsrDesaprov_vc))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrDesaprov_vc, ColumnNames.UsrDesaprov_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A nullable date with the same handling as DataAprov_vc.
	''' </summary>
	Public Overridable Property DataDesaprov_vc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataDesaprov_vc, ColumnNames.DataDesaprov_vc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataDesaprov_vc, ColumnNames.DataDesaprov_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A nullable Int. GetInfoData copies it only when the row holds a value.
	''' </summary>
	Public Overridable Property IdHistorico_vc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.IdHistorico_vc, ColumnNames.IdHistorico_vc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.IdHistorico_vc, ColumnNames.IdHistorico_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A required date, checked by ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property DtInicioVencimento_vc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtInicioVencimento_vc, ColumnNames.DtInicioVencimento_vc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtInicioVencimento_vc, ColumnNames.DtInicioVencimento_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A required date, checked independently of DtInicioVencimento_vc.
	''' </summary>
	Public Overridable Property DtFinalVencimento_vc() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtFinalVencimento_vc, ColumnNames.DtFinalVencimento_vc))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtFinalVencimento_vc, ColumnNames.DtFinalVencimento_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A Bit column, copied unconditionally by AddNew(record) and GetInfoData.
	''' </summary>
	Public Overridable Property SomarDespesaVenda_vc() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.SomarDespesaVenda_vc, ColumnNames.SomarDespesaVenda_vc))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.SomarDespesaVenda_vc, ColumnNames.SomarDespesaVenda_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A Bit column, copied unconditionally by AddNew(record) and GetInfoData.
	''' </summary>
	Public Overridable Property ConsiderarReceitaFinanceira_vc() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.ConsiderarReceitaFinanceira_vc, ColumnNames.ConsiderarReceitaFinanceira_vc))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.ConsiderarReceitaFinanceira_vc, ColumnNames.ConsiderarReceitaFinanceira_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A Bit column, copied unconditionally by AddNew(record) and GetInfoData.
	''' </summary>
	Public Overridable Property GerarVendaAntecipacao_vc() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.GerarVendaAntecipacao_vc, ColumnNames.GerarVendaAntecipacao_vc))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.GerarVendaAntecipacao_vc, ColumnNames.GerarVendaAntecipacao_vc), Value)
		End Set
	End Property

	''' <summary>
	''' Stored as Double, which matches the adDouble parameter rather than an exact decimal
	''' type.
	''' </summary>
	Public Overridable Property Valor_vc() As Double
		Get
			' The precision 18 and scale 6 belong only to the command parameter; this getter hands
			' back the Double held in the row, with no rounding.
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_vc, ColumnNames.Valor_vc))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_vc, ColumnNames.Valor_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A nullable Int. AddNew(record) carries a NULL across, and GetInfoData skips it when the row
	''' holds NULL.
	''' </summary>
	Public Overridable Property Produto_vc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Produto_vc, ColumnNames.Produto_vc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Produto_vc, ColumnNames.Produto_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A Bit column, copied unconditionally in both directions.
	''' </summary>
	Public Overridable Property PermitirReneg_vc() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.PermitirReneg_vc, ColumnNames.PermitirReneg_vc))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.PermitirReneg_vc, ColumnNames.PermitirReneg_vc), Value)
		End Set
	End Property

	''' <summary>
	''' A nullable Int, handled like Produto_vc when records are copied.
	''' </summary>
	Public Overridable Property IdCrgc_vc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.IdCrgc_vc, ColumnNames.IdCrgc_vc))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.IdCrgc_vc, ColumnNames.IdCrgc_vc), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' Text views of the columns. An empty string stands for NULL in both directions: a NULL
	''' reads as "", and writing "" stores NULL. An empty string therefore cannot be stored as a
	''' value through these properties.
	''' </summary>
	Public Overridable Property s_Id_vc() As String
		Get
			' The NULL test comes first, so GetIntegerAsString is reached only for a row that
			' holds a value. Every text property below uses this same order.
			If MyBase.IsColumnNull(ColumnNames.Id_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Id_vc, ColumnNames.Id_vc))
			End If
		End Get
		Set(ByVal Value As String)
			' The comparison is exact: a single space is not empty and goes on to the converter
			' instead of becoming NULL.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Id_vc)
			Else
				' Non-empty text is converted by the base class and then goes through the
				' typed setter.
				Me.Id_vc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_vc, ColumnNames.Anexos_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_vc)
			Else
				' SetByteAsString turns the text into a Byte, and the typed setter then stores it.
				' Text that names a number outside 0 to 255 cannot become a Byte.
				Me.Anexos_vc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_StatusContrato_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.StatusContrato_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusContrato_vc, ColumnNames.StatusContrato_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.StatusContrato_vc)
			Else
				' Handled like s_Anexos_vc. The text is converted to a Byte before it reaches the
				' typed setter.
				Me.StatusContrato_vc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumeroContrato_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumeroContrato_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NumeroContrato_vc, ColumnNames.NumeroContrato_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumeroContrato_vc)
			Else
				' ValidaDadosNotNull checks only VendaCarteiraInfo records, not rows changed
				' through these properties, so writing "" here sets this required column to NULL
				' without any check in this class.
				Me.NumeroContrato_vc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descricao_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descricao_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_vc, ColumnNames.Descricao_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Descricao_vc)
			Else
				' Handled like s_NumeroContrato_vc. Writing "" makes this required column NULL
				' with no validation.
				Me.Descricao_vc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vc, ColumnNames.Empresa_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_vc)
			Else
				' SetShortAsString converts the text to a Short, so only numbers from -32768 to
				' 32767 can reach the typed setter.
				Me.Empresa_vc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataContrato_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataContrato_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataContrato_vc, ColumnNames.DataContrato_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataContrato_vc)
			Else
				' The accepted date format is whatever SetDateTimeAsString parses; this class sets
				' no format of its own.
				Me.DataContrato_vc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CompradorCarteira_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CompradorCarteira_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CompradorCarteira_vc, ColumnNames.CompradorCarteira_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CompradorCarteira_vc)
			Else
				' Numeric text is converted by SetIntegerAsString before the typed setter runs.
				Me.CompradorCarteira_vc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_RiscoContrato_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.RiscoContrato_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.RiscoContrato_vc, ColumnNames.RiscoContrato_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.RiscoContrato_vc)
			Else
				' The accepted Boolean spellings are those of SetBooleanAsString.
				Me.RiscoContrato_vc = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumMven_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumMven_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMven_vc, ColumnNames.NumMven_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumMven_vc)
			Else
				' Follows the same pattern as s_CompradorCarteira_vc.
				Me.NumMven_vc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataVenda_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataVenda_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataVenda_vc, ColumnNames.DataVenda_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataVenda_vc)
			Else
				' Writing "" sets this required date to NULL, which bypasses the midnight check
				' that ValidaDadosNotNull applies to records.
				Me.DataVenda_vc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObraVenda_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ObraVenda_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraVenda_vc, ColumnNames.ObraVenda_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ObraVenda_vc)
			Else
				' A non-empty value longer than 5 characters still reaches the typed setter; the
				' 5-character size applies only to the command parameter.
				Me.ObraVenda_vc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrCad_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_vc, ColumnNames.UsrCad_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_vc)
			Else
				' The 8-character size applies only to the command parameter, not to this
				' property.
				Me.UsrCad_vc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_vc, ColumnNames.DataCad_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_vc)
			Else
				' Writing "" sets this required date to NULL without validation.
				Me.DataCad_vc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAprov_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAprov_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAprov_vc, ColumnNames.UsrAprov_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrAprov_vc)
			Else
				' For this nullable column, writing "" gives the same NULL that AddNew(record)
				' carries across from a record.
				Me.UsrAprov_vc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAprov_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAprov_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAprov_vc, ColumnNames.DataAprov_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataAprov_vc)
			Else
				' A nullable date, so writing "" matches the NULL state that GetInfoData skips.
				Me.DataAprov_vc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrDesaprov_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrDesaprov_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrDesaprov_vc, ColumnNames.UsrDesaprov_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrDesaprov_vc)
			Else
				' Follows the same pattern as s_UsrAprov_vc.
				Me.UsrDesaprov_vc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataDesaprov_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataDesaprov_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataDesaprov_vc, ColumnNames.DataDesaprov_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataDesaprov_vc)
			Else
				' Follows the same pattern as s_DataAprov_vc.
				Me.DataDesaprov_vc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_IdHistorico_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.IdHistorico_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.IdHistorico_vc, ColumnNames.IdHistorico_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.IdHistorico_vc)
			Else
				' A nullable Int, so "" and NULL correspond one to one here.
				Me.IdHistorico_vc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtInicioVencimento_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DtInicioVencimento_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtInicioVencimento_vc, ColumnNames.DtInicioVencimento_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DtInicioVencimento_vc)
			Else
				' Writing "" sets this required date to NULL with no check.
				Me.DtInicioVencimento_vc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtFinalVencimento_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DtFinalVencimento_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtFinalVencimento_vc, ColumnNames.DtFinalVencimento_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DtFinalVencimento_vc)
			Else
				' Writing "" sets this required date to NULL with no check.
				Me.DtFinalVencimento_vc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_SomarDespesaVenda_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.SomarDespesaVenda_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.SomarDespesaVenda_vc, ColumnNames.SomarDespesaVenda_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.SomarDespesaVenda_vc)
			Else
				' The Boolean is parsed by SetBooleanAsString and then stored through the typed
				' setter.
				Me.SomarDespesaVenda_vc = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ConsiderarReceitaFinanceira_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ConsiderarReceitaFinanceira_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ConsiderarReceitaFinanceira_vc, ColumnNames.ConsiderarReceitaFinanceira_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ConsiderarReceitaFinanceira_vc)
			Else
				' Follows the same pattern as s_SomarDespesaVenda_vc.
				Me.ConsiderarReceitaFinanceira_vc = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_GerarVendaAntecipacao_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.GerarVendaAntecipacao_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.GerarVendaAntecipacao_vc, ColumnNames.GerarVendaAntecipacao_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.GerarVendaAntecipacao_vc)
			Else
				' Follows the same pattern as s_SomarDespesaVenda_vc.
				Me.GerarVendaAntecipacao_vc = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Valor_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_vc, ColumnNames.Valor_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Valor_vc)
			Else
				' How decimal separators are read is left to SetDoubleAsString; this class adds no
				' culture handling.
				Me.Valor_vc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Produto_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Produto_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Produto_vc, ColumnNames.Produto_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Produto_vc)
			Else
				' A nullable Int, so "" and NULL correspond one to one here.
				Me.Produto_vc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_PermitirReneg_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.PermitirReneg_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.PermitirReneg_vc, ColumnNames.PermitirReneg_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.PermitirReneg_vc)
			Else
				' Follows the same pattern as the other Boolean text properties.
				Me.PermitirReneg_vc = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_IdCrgc_vc() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.IdCrgc_vc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.IdCrgc_vc, ColumnNames.IdCrgc_vc))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.IdCrgc_vc)
			Else
				' A nullable Int, handled like s_Produto_vc.
				Me.IdCrgc_vc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

#End Region
	
	''' <summary>
	''' Every read builds a new Parameter, so commands never share one instance. The sizes here
	''' (25, 150, 5 and 8 characters) are the lengths sent to the server for the VarChar
	''' columns.
	''' </summary>
	<ComVisible(false)> _
	Public Class Parameters
		
		''' <summary>
		''' GetInsertCommand compares against the Name of this parameter, both to leave it out of
		''' the column list and to find it again when it switches the direction to output.
		''' </summary>
		Public Shared ReadOnly Property Id_vc() As Parameter
			Get
				' Size 0 is passed for fixed-size types; only the VarChar parameters carry a
				' length.
				Return UAUADODBUtil.CriaADODBAParameter("@Id_vc", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_vc() As Parameter
			Get
				' Passed with size 0, like every fixed-size parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_vc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property StatusContrato_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@StatusContrato_vc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumeroContrato_vc() As Parameter
			Get
				' The name must stay "@" plus the column name, because GetInsertCommand and
				' AddJoinCondition strip the "@" to get the column.
				Return UAUADODBUtil.CriaADODBAParameter("@NumeroContrato_vc", SqlDbType.VarChar, 25)
			End Get
		End Property
		
		Public Shared ReadOnly Property Descricao_vc() As Parameter
			Get
				' The widest text parameter here, at 150 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_vc", SqlDbType.VarChar, 150)
			End Get
		End Property
		
		Public Shared ReadOnly Property Empresa_vc() As Parameter
			Get
				' A SmallInt, matching the Short property.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vc", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataContrato_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataContrato_vc", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CompradorCarteira_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CompradorCarteira_vc", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property RiscoContrato_vc() As Parameter
			Get
				' A Bit, matching the Boolean property; SomarDespesaVenda_vc,
				' ConsiderarReceitaFinanceira_vc, GerarVendaAntecipacao_vc and PermitirReneg_vc
				' use the same type.
				Return UAUADODBUtil.CriaADODBAParameter("@RiscoContrato_vc", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumMven_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMven_vc", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataVenda_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataVenda_vc", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ObraVenda_vc() As Parameter
			Get
				' The narrowest text parameter, at 5 characters.
				Return UAUADODBUtil.CriaADODBAParameter("@ObraVenda_vc", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_vc() As Parameter
			Get
				' UsrCad_vc, UsrAprov_vc and UsrDesaprov_vc share this 8-character size.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_vc", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_vc", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAprov_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_vc", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAprov_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_vc", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrDesaprov_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrDesaprov_vc", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataDesaprov_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataDesaprov_vc", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property IdHistorico_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IdHistorico_vc", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DtInicioVencimento_vc() As Parameter
			Get
				' DateTime parameters use size 0, so their length comes from the type.
				Return UAUADODBUtil.CriaADODBAParameter("@DtInicioVencimento_vc", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DtFinalVencimento_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtFinalVencimento_vc", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property SomarDespesaVenda_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SomarDespesaVenda_vc", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ConsiderarReceitaFinanceira_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ConsiderarReceitaFinanceira_vc", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property GerarVendaAntecipacao_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@GerarVendaAntecipacao_vc", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Valor_vc() As Parameter
			Get
				' Valor_vc alone is declared with an ADO type, precision 18 and scale 6, where
				' the other parameters use SqlDbType.
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_vc", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property Produto_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Produto_vc", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property PermitirReneg_vc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PermitirReneg_vc", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property IdCrgc_vc() As Parameter
			Get
				' Placed by CreateParameters just before Id_vc, so in the insert it binds the last
				' column placeholder.
				Return UAUADODBUtil.CriaADODBAParameter("@IdCrgc_vc", SqlDbType.Int, 0)
			End Get
		End Property
	End Class

#Region "Columns Struct"
	
	''' <summary>
	''' Each entity instance keeps its own set of field slots, which are handed to GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()
	
	''' <summary>
	''' One Field slot per column, each an auto-property with no initializer. GetField receives a
	''' slot together with its column name, so a column whose slot is missing here cannot be used by
	''' a typed property.
	''' </summary>
	Private Class MyFields
		
		Public Property Id_vc As Field
		
		Public Property Anexos_vc As Field
		
		Public Property StatusContrato_vc As Field
		
		Public Property NumeroContrato_vc As Field
		
		Public Property Descricao_vc As Field
		
		Public Property Empresa_vc As Field
		
		Public Property DataContrato_vc As Field
		
		Public Property CompradorCarteira_vc As Field
		
		Public Property RiscoContrato_vc As Field
		
		Public Property NumMven_vc As Field
		
		Public Property DataVenda_vc As Field
		
		Public Property ObraVenda_vc As Field
		
		Public Property UsrCad_vc As Field
		
		Public Property DataCad_vc As Field
		
		Public Property UsrAprov_vc As Field
		
		Public Property DataAprov_vc As Field
		
		Public Property UsrDesaprov_vc As Field
		
		Public Property DataDesaprov_vc As Field
		
		Public Property IdHistorico_vc As Field
		
		Public Property DtInicioVencimento_vc As Field
		
		Public Property DtFinalVencimento_vc As Field
		
		Public Property SomarDespesaVenda_vc As Field
		
		Public Property ConsiderarReceitaFinanceira_vc As Field
		
		Public Property GerarVendaAntecipacao_vc As Field
		
		Public Property Valor_vc As Field
		
		Public Property Produto_vc As Field
		
		Public Property PermitirReneg_vc As Field
		
		Public Property IdCrgc_vc As Field
	End Class

#End Region	
		
#Region "Where Clause"
	''' <summary>
	''' Equality filters on this table, one per column. The plain properties cache the first
	''' WhereParameter, so reading Where.Valor_vc twice adds only one condition. Each TearOff
	''' property adds a new condition on every read, which is how the same column gets two
	''' conditions.
	''' </summary>
	<ComVisible(false)> _
	Public Class WhereClause

		''' <summary>
		''' The entity is kept so that every condition lands on its Query under its QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		''' <summary>
		''' A single tear-off object per clause. It holds only the back reference to this clause, so
		''' sharing it keeps no per-column state.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(false)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	

			Public ReadOnly Property Id_vc() As WhereParameter
				Get
					' Each condition pairs the column name with a freshly built Parameter and
					' starts with the Equal operand. The returned object is the only handle the
					' caller gets to the condition it just added.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_vc, Parameters.Id_vc, WhereParameter.Operand.Equal)
					' Every tear-off read registers a new condition on the entity's query
					' under QuerySource. Reading a tear-off property for inspection alone
					' still changes the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_vc() As WhereParameter
				Get
					' Registers a condition on Anexos_vc with a TinyInt parameter, the same way as
					' Id_vc.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_vc, Parameters.Anexos_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusContrato_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusContrato_vc, Parameters.StatusContrato_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroContrato_vc() As WhereParameter
				Get
					' The parameter carries the 25-character VarChar size into the condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumeroContrato_vc, Parameters.NumeroContrato_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_vc, Parameters.Descricao_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vc, Parameters.Empresa_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataContrato_vc() As WhereParameter
				Get
					' Conditions on a date compare for equality, so a value with a time of day
					' matches only that exact moment.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataContrato_vc, Parameters.DataContrato_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CompradorCarteira_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CompradorCarteira_vc, Parameters.CompradorCarteira_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RiscoContrato_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.RiscoContrato_vc, Parameters.RiscoContrato_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMven_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMven_vc, Parameters.NumMven_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVenda_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVenda_vc, Parameters.DataVenda_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraVenda_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraVenda_vc, Parameters.ObraVenda_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_vc, Parameters.UsrCad_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_vc, Parameters.DataCad_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_vc, Parameters.UsrAprov_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_vc, Parameters.DataAprov_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrDesaprov_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrDesaprov_vc, Parameters.UsrDesaprov_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataDesaprov_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataDesaprov_vc, Parameters.DataDesaprov_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdHistorico_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IdHistorico_vc, Parameters.IdHistorico_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtInicioVencimento_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtInicioVencimento_vc, Parameters.DtInicioVencimento_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtFinalVencimento_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtFinalVencimento_vc, Parameters.DtFinalVencimento_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SomarDespesaVenda_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SomarDespesaVenda_vc, Parameters.SomarDespesaVenda_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConsiderarReceitaFinanceira_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ConsiderarReceitaFinanceira_vc, Parameters.ConsiderarReceitaFinanceira_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GerarVendaAntecipacao_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.GerarVendaAntecipacao_vc, Parameters.GerarVendaAntecipacao_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_vc() As WhereParameter
				Get
					' This condition carries the adDouble parameter, so the equality is tested
					' against a floating-point value.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_vc, Parameters.Valor_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Produto_vc, Parameters.Produto_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PermitirReneg_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PermitirReneg_vc, Parameters.PermitirReneg_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdCrgc_vc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IdCrgc_vc, Parameters.IdCrgc_vc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The back reference to the owning clause, through which each tear-off reaches the
			''' entity's Query.
			''' </summary>
			Private _clause as WhereClause
		End Class

		''' <summary>
		''' The first read creates and registers the condition through TearOff, and later reads
		''' return the cached one without touching the query. After WhereClauseReset, the next read
		''' registers a fresh condition.
		''' </summary>
		Public ReadOnly Property Id_vc() As WhereParameter
			Get
				If Me._Id_vc_W Is Nothing Then
					Me._Id_vc_W = TearOff.Id_vc
				End If
				Return Me._Id_vc_W
			End Get
		End Property

		''' <summary>
		''' The same caching applies to every column below, each with its own _W field.
		''' </summary>
		Public ReadOnly Property Anexos_vc() As WhereParameter
			Get
				If Me._Anexos_vc_W Is Nothing Then
					Me._Anexos_vc_W = TearOff.Anexos_vc
				End If
				Return Me._Anexos_vc_W
			End Get
		End Property

		Public ReadOnly Property StatusContrato_vc() As WhereParameter
			Get
				If Me._StatusContrato_vc_W Is Nothing Then
					Me._StatusContrato_vc_W = TearOff.StatusContrato_vc
				End If
				Return Me._StatusContrato_vc_W
			End Get
		End Property

		Public ReadOnly Property NumeroContrato_vc() As WhereParameter
			Get
				If Me._NumeroContrato_vc_W Is Nothing Then
					Me._NumeroContrato_vc_W = TearOff.NumeroContrato_vc
				End If
				Return Me._NumeroContrato_vc_W
			End Get
		End Property

		Public ReadOnly Property Descricao_vc() As WhereParameter
			Get
				If Me._Descricao_vc_W Is Nothing Then
					Me._Descricao_vc_W = TearOff.Descricao_vc
				End If
				Return Me._Descricao_vc_W
			End Get
		End Property

		Public ReadOnly Property Empresa_vc() As WhereParameter
			Get
				If Me._Empresa_vc_W Is Nothing Then
					Me._Empresa_vc_W = TearOff.Empresa_vc
				End If
				Return Me._Empresa_vc_W
			End Get
		End Property

		Public ReadOnly Property DataContrato_vc() As WhereParameter
			Get
				If Me._DataContrato_vc_W Is Nothing Then
					Me._DataContrato_vc_W = TearOff.DataContrato_vc
				End If
				Return Me._DataContrato_vc_W
			End Get
		End Property

		Public ReadOnly Property CompradorCarteira_vc() As WhereParameter
			Get
				If Me._CompradorCarteira_vc_W Is Nothing Then
					Me._CompradorCarteira_vc_W = TearOff.CompradorCarteira_vc
				End If
				Return Me._CompradorCarteira_vc_W
			End Get
		End Property

		Public ReadOnly Property RiscoContrato_vc() As WhereParameter
			Get
				If Me._RiscoContrato_vc_W Is Nothing Then
					Me._RiscoContrato_vc_W = TearOff.RiscoContrato_vc
				End If
				Return Me._RiscoContrato_vc_W
			End Get
		End Property

		Public ReadOnly Property NumMven_vc() As WhereParameter
			Get
				If Me._NumMven_vc_W Is Nothing Then
					Me._NumMven_vc_W = TearOff.NumMven_vc
				End If
				Return Me._NumMven_vc_W
			End Get
		End Property

		Public ReadOnly Property DataVenda_vc() As WhereParameter
			Get
				If Me._DataVenda_vc_W Is Nothing Then
					Me._DataVenda_vc_W = TearOff.DataVenda_vc
				End If
				Return Me._DataVenda_vc_W
			End Get
		End Property

		Public ReadOnly Property ObraVenda_vc() As WhereParameter
			Get
				If Me._ObraVenda_vc_W Is Nothing Then
					Me._ObraVenda_vc_W = TearOff.ObraVenda_vc
				End If
				Return Me._ObraVenda_vc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_vc() As WhereParameter
			Get
				If Me._UsrCad_vc_W Is Nothing Then
					Me._UsrCad_vc_W = TearOff.UsrCad_vc
				End If
				Return Me._UsrCad_vc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_vc() As WhereParameter
			Get
				If Me._DataCad_vc_W Is Nothing Then
					Me._DataCad_vc_W = TearOff.DataCad_vc
				End If
				Return Me._DataCad_vc_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_vc() As WhereParameter
			Get
				If Me._UsrAprov_vc_W Is Nothing Then
					Me._UsrAprov_vc_W = TearOff.UsrAprov_vc
				End If
				Return Me._UsrAprov_vc_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_vc() As WhereParameter
			Get
				If Me._DataAprov_vc_W Is Nothing Then
					Me._DataAprov_vc_W = TearOff.DataAprov_vc
				End If
				Return Me._DataAprov_vc_W
			End Get
		End Property

		Public ReadOnly Property UsrDesaprov_vc() As WhereParameter
			Get
				If Me._UsrDesaprov_vc_W Is Nothing Then
					Me._UsrDesaprov_vc_W = TearOff.UsrDesaprov_vc
				End If
				Return Me._UsrDesaprov_vc_W
			End Get
		End Property

		Public ReadOnly Property DataDesaprov_vc() As WhereParameter
			Get
				If Me._DataDesaprov_vc_W Is Nothing Then
					Me._DataDesaprov_vc_W = TearOff.DataDesaprov_vc
				End If
				Return Me._DataDesaprov_vc_W
			End Get
		End Property

		Public ReadOnly Property IdHistorico_vc() As WhereParameter
			Get
				If Me._IdHistorico_vc_W Is Nothing Then
					Me._IdHistorico_vc_W = TearOff.IdHistorico_vc
				End If
				Return Me._IdHistorico_vc_W
			End Get
		End Property

		Public ReadOnly Property DtInicioVencimento_vc() As WhereParameter
			Get
				If Me._DtInicioVencimento_vc_W Is Nothing Then
					Me._DtInicioVencimento_vc_W = TearOff.DtInicioVencimento_vc
				End If
				Return Me._DtInicioVencimento_vc_W
			End Get
		End Property

		Public ReadOnly Property DtFinalVencimento_vc() As WhereParameter
			Get
				If Me._DtFinalVencimento_vc_W Is Nothing Then
					Me._DtFinalVencimento_vc_W = TearOff.DtFinalVencimento_vc
				End If
				Return Me._DtFinalVencimento_vc_W
			End Get
		End Property

		Public ReadOnly Property SomarDespesaVenda_vc() As WhereParameter
			Get
				If Me._SomarDespesaVenda_vc_W Is Nothing Then
					Me._SomarDespesaVenda_vc_W = TearOff.SomarDespesaVenda_vc
				End If
				Return Me._SomarDespesaVenda_vc_W
			End Get
		End Property

		Public ReadOnly Property ConsiderarReceitaFinanceira_vc() As WhereParameter
			Get
				If Me._ConsiderarReceitaFinanceira_vc_W Is Nothing Then
					Me._ConsiderarReceitaFinanceira_vc_W = TearOff.ConsiderarReceitaFinanceira_vc
				End If
				Return Me._ConsiderarReceitaFinanceira_vc_W
			End Get
		End Property

		Public ReadOnly Property GerarVendaAntecipacao_vc() As WhereParameter
			Get
				If Me._GerarVendaAntecipacao_vc_W Is Nothing Then
					Me._GerarVendaAntecipacao_vc_W = TearOff.GerarVendaAntecipacao_vc
				End If
				Return Me._GerarVendaAntecipacao_vc_W
			End Get
		End Property

		Public ReadOnly Property Valor_vc() As WhereParameter
			Get
				If Me._Valor_vc_W Is Nothing Then
					Me._Valor_vc_W = TearOff.Valor_vc
				End If
				Return Me._Valor_vc_W
			End Get
		End Property

		Public ReadOnly Property Produto_vc() As WhereParameter
			Get
				If Me._Produto_vc_W Is Nothing Then
					Me._Produto_vc_W = TearOff.Produto_vc
				End If
				Return Me._Produto_vc_W
			End Get
		End Property

		Public ReadOnly Property PermitirReneg_vc() As WhereParameter
			Get
				If Me._PermitirReneg_vc_W Is Nothing Then
					Me._PermitirReneg_vc_W = TearOff.PermitirReneg_vc
				End If
				Return Me._PermitirReneg_vc_W
			End Get
		End Property

		Public ReadOnly Property IdCrgc_vc() As WhereParameter
			Get
				If Me._IdCrgc_vc_W Is Nothing Then
					Me._IdCrgc_vc_W = TearOff.IdCrgc_vc
				End If
				Return Me._IdCrgc_vc_W
			End Get
		End Property
	
		''' <summary>
		''' Clears both the cached properties and the query's registered conditions. Clearing
		''' only one side would leave cached properties pointing at conditions that are no
		''' longer part of the query, or conditions that no property returns.
		''' </summary>
		Public Sub WhereClauseReset()

	
		' Setting each cache to Nothing makes the next cached read go through TearOff again.
		_Id_vc_W = Nothing
		_Anexos_vc_W = Nothing
		_StatusContrato_vc_W = Nothing
		_NumeroContrato_vc_W = Nothing
		_Descricao_vc_W = Nothing
		_Empresa_vc_W = Nothing
		_DataContrato_vc_W = Nothing
		_CompradorCarteira_vc_W = Nothing
		_RiscoContrato_vc_W = Nothing
		_NumMven_vc_W = Nothing
		_DataVenda_vc_W = Nothing
		_ObraVenda_vc_W = Nothing
		_UsrCad_vc_W = Nothing
		_DataCad_vc_W = Nothing
		_UsrAprov_vc_W = Nothing
		_DataAprov_vc_W = Nothing
		_UsrDesaprov_vc_W = Nothing
		_DataDesaprov_vc_W = Nothing
		_IdHistorico_vc_W = Nothing
		_DtInicioVencimento_vc_W = Nothing
		_DtFinalVencimento_vc_W = Nothing
		_SomarDespesaVenda_vc_W = Nothing
		_ConsiderarReceitaFinanceira_vc_W = Nothing
		_GerarVendaAntecipacao_vc_W = Nothing
		_Valor_vc_W = Nothing
		_Produto_vc_W = Nothing
		_PermitirReneg_vc_W = Nothing
		_IdCrgc_vc_W = Nothing
			' Flushing the query last removes every registered condition, including those added
			' through TearOff, which this class does not track.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' One cache per column. Nothing means no condition for that column has been registered
		''' through the cached property since the last reset.
		''' </summary>
		Private _Id_vc_W As WhereParameter = Nothing
		Private _Anexos_vc_W As WhereParameter = Nothing
		Private _StatusContrato_vc_W As WhereParameter = Nothing
		Private _NumeroContrato_vc_W As WhereParameter = Nothing
		Private _Descricao_vc_W As WhereParameter = Nothing
		Private _Empresa_vc_W As WhereParameter = Nothing
		Private _DataContrato_vc_W As WhereParameter = Nothing
		Private _CompradorCarteira_vc_W As WhereParameter = Nothing
		Private _RiscoContrato_vc_W As WhereParameter = Nothing
		Private _NumMven_vc_W As WhereParameter = Nothing
		Private _DataVenda_vc_W As WhereParameter = Nothing
		Private _ObraVenda_vc_W As WhereParameter = Nothing
		Private _UsrCad_vc_W As WhereParameter = Nothing
		Private _DataCad_vc_W As WhereParameter = Nothing
		Private _UsrAprov_vc_W As WhereParameter = Nothing
		Private _DataAprov_vc_W As WhereParameter = Nothing
		Private _UsrDesaprov_vc_W As WhereParameter = Nothing
		Private _DataDesaprov_vc_W As WhereParameter = Nothing
		Private _IdHistorico_vc_W As WhereParameter = Nothing
		Private _DtInicioVencimento_vc_W As WhereParameter = Nothing
		Private _DtFinalVencimento_vc_W As WhereParameter = Nothing
		Private _SomarDespesaVenda_vc_W As WhereParameter = Nothing
		Private _ConsiderarReceitaFinanceira_vc_W As WhereParameter = Nothing
		Private _GerarVendaAntecipacao_vc_W As WhereParameter = Nothing
		Private _Valor_vc_W As WhereParameter = Nothing
		Private _Produto_vc_W As WhereParameter = Nothing
		Private _PermitirReneg_vc_W As WhereParameter = Nothing
		Private _IdCrgc_vc_W As WhereParameter = Nothing

		''' <summary>
		''' Typed as BusinessEntity, so the clause uses only the Query and QuerySource members of
		''' the entity.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Created on the first read of TearOff and kept for the life of the clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Created on first access, with one instance per entity, so its cached conditions persist
	''' until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			' The clause receives this entity, so its conditions land on this entity's Query and
			' on no other.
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
	''' Aggregates per column, with the same caching rules as WhereClause. Cached properties add
	''' one aggregate each, and TearOff adds one on every read.
	''' </summary>
	<ComVisible(false)> _
	Public Class AggregateClause

		''' <summary>
		''' Keeps the entity whose Query receives the aggregates.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once, like the Where tear-off, and holds only the back reference.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
	 				_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(false)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Id_vc() As AggregateParameter
				Get
					' Aggregates go to the Query without the QuerySource argument that where
					' conditions receive.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_vc, Parameters.Id_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_vc, Parameters.Anexos_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusContrato_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusContrato_vc, Parameters.StatusContrato_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumeroContrato_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumeroContrato_vc, Parameters.NumeroContrato_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_vc, Parameters.Descricao_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vc, Parameters.Empresa_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataContrato_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataContrato_vc, Parameters.DataContrato_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CompradorCarteira_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CompradorCarteira_vc, Parameters.CompradorCarteira_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property RiscoContrato_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RiscoContrato_vc, Parameters.RiscoContrato_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMven_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMven_vc, Parameters.NumMven_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVenda_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVenda_vc, Parameters.DataVenda_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraVenda_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraVenda_vc, Parameters.ObraVenda_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_vc, Parameters.UsrCad_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_vc, Parameters.DataCad_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_vc, Parameters.UsrAprov_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_vc, Parameters.DataAprov_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrDesaprov_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrDesaprov_vc, Parameters.UsrDesaprov_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataDesaprov_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataDesaprov_vc, Parameters.DataDesaprov_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdHistorico_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdHistorico_vc, Parameters.IdHistorico_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtInicioVencimento_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtInicioVencimento_vc, Parameters.DtInicioVencimento_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtFinalVencimento_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtFinalVencimento_vc, Parameters.DtFinalVencimento_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SomarDespesaVenda_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SomarDespesaVenda_vc, Parameters.SomarDespesaVenda_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConsiderarReceitaFinanceira_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ConsiderarReceitaFinanceira_vc, Parameters.ConsiderarReceitaFinanceira_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GerarVendaAntecipacao_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GerarVendaAntecipacao_vc, Parameters.GerarVendaAntecipacao_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_vc() As AggregateParameter
				Get
					' The aggregate carries the same adDouble parameter, with precision 18 and
					' scale 6, as the other Valor_vc uses.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_vc, Parameters.Valor_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Produto_vc, Parameters.Produto_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PermitirReneg_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PermitirReneg_vc, Parameters.PermitirReneg_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IdCrgc_vc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdCrgc_vc, Parameters.IdCrgc_vc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The back reference through which each aggregate tear-off reaches the entity's Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' The first read registers one aggregate on Id_vc, and later reads return it until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Id_vc() As AggregateParameter
			Get
				If Me._Id_vc_W Is Nothing Then
					Me._Id_vc_W = TearOff.Id_vc
				End If
				Return Me._Id_vc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_vc() As AggregateParameter
			Get
				If Me._Anexos_vc_W Is Nothing Then
					Me._Anexos_vc_W = TearOff.Anexos_vc
				End If
				Return Me._Anexos_vc_W
			End Get
		End Property

		Public ReadOnly Property StatusContrato_vc() As AggregateParameter
			Get
				If Me._StatusContrato_vc_W Is Nothing Then
					Me._StatusContrato_vc_W = TearOff.StatusContrato_vc
				End If
				Return Me._StatusContrato_vc_W
			End Get
		End Property

		Public ReadOnly Property NumeroContrato_vc() As AggregateParameter
			Get
				If Me._NumeroContrato_vc_W Is Nothing Then
					Me._NumeroContrato_vc_W = TearOff.NumeroContrato_vc
				End If
				Return Me._NumeroContrato_vc_W
			End Get
		End Property

		Public ReadOnly Property Descricao_vc() As AggregateParameter
			Get
				If Me._Descricao_vc_W Is Nothing Then
					Me._Descricao_vc_W = TearOff.Descricao_vc
				End If
				Return Me._Descricao_vc_W
			End Get
		End Property

		Public ReadOnly Property Empresa_vc() As AggregateParameter
			Get
				If Me._Empresa_vc_W Is Nothing Then
					Me._Empresa_vc_W = TearOff.Empresa_vc
				End If
				Return Me._Empresa_vc_W
			End Get
		End Property

		Public ReadOnly Property DataContrato_vc() As AggregateParameter
			Get
				If Me._DataContrato_vc_W Is Nothing Then
					Me._DataContrato_vc_W = TearOff.DataContrato_vc
				End If
				Return Me._DataContrato_vc_W
			End Get
		End Property

		Public ReadOnly Property CompradorCarteira_vc() As AggregateParameter
			Get
				If Me._CompradorCarteira_vc_W Is Nothing Then
					Me._CompradorCarteira_vc_W = TearOff.CompradorCarteira_vc
				End If
				Return Me._CompradorCarteira_vc_W
			End Get
		End Property

		Public ReadOnly Property RiscoContrato_vc() As AggregateParameter
			Get
				If Me._RiscoContrato_vc_W Is Nothing Then
					Me._RiscoContrato_vc_W = TearOff.RiscoContrato_vc
				End If
				Return Me._RiscoContrato_vc_W
			End Get
		End Property

		Public ReadOnly Property NumMven_vc() As AggregateParameter
			Get
				If Me._NumMven_vc_W Is Nothing Then
					Me._NumMven_vc_W = TearOff.NumMven_vc
				End If
				Return Me._NumMven_vc_W
			End Get
		End Property

		Public ReadOnly Property DataVenda_vc() As AggregateParameter
			Get
				If Me._DataVenda_vc_W Is Nothing Then
					Me._DataVenda_vc_W = TearOff.DataVenda_vc
				End If
				Return Me._DataVenda_vc_W
			End Get
		End Property

		Public ReadOnly Property ObraVenda_vc() As AggregateParameter
			Get
				If Me._ObraVenda_vc_W Is Nothing Then
					Me._ObraVenda_vc_W = TearOff.ObraVenda_vc
				End If
				Return Me._ObraVenda_vc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_vc() As AggregateParameter
			Get
				If Me._UsrCad_vc_W Is Nothing Then
					Me._UsrCad_vc_W = TearOff.UsrCad_vc
				End If
				Return Me._UsrCad_vc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_vc() As AggregateParameter
			Get
				If Me._DataCad_vc_W Is Nothing Then
					Me._DataCad_vc_W = TearOff.DataCad_vc
				End If
				Return Me._DataCad_vc_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_vc() As AggregateParameter
			Get
				If Me._UsrAprov_vc_W Is Nothing Then
					Me._UsrAprov_vc_W = TearOff.UsrAprov_vc
				End If
				Return Me._UsrAprov_vc_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_vc() As AggregateParameter
			Get
				If Me._DataAprov_vc_W Is Nothing Then
					Me._DataAprov_vc_W = TearOff.DataAprov_vc
				End If
				Return Me._DataAprov_vc_W
			End Get
		End Property

		Public ReadOnly Property UsrDesaprov_vc() As AggregateParameter
			Get
				If Me._UsrDesaprov_vc_W Is Nothing Then
					Me._UsrDesaprov_vc_W = TearOff.UsrDesaprov_vc
				End If
				Return Me._UsrDesaprov_vc_W
			End Get
		End Property

		Public ReadOnly Property DataDesaprov_vc() As AggregateParameter
			Get
				If Me._DataDesaprov_vc_W Is Nothing Then
					Me._DataDesaprov_vc_W = TearOff.DataDesaprov_vc
				End If
				Return Me._DataDesaprov_vc_W
			End Get
		End Property

		Public ReadOnly Property IdHistorico_vc() As AggregateParameter
			Get
				If Me._IdHistorico_vc_W Is Nothing Then
					Me._IdHistorico_vc_W = TearOff.IdHistorico_vc
				End If
				Return Me._IdHistorico_vc_W
			End Get
		End Property

		Public ReadOnly Property DtInicioVencimento_vc() As AggregateParameter
			Get
				If Me._DtInicioVencimento_vc_W Is Nothing Then
					Me._DtInicioVencimento_vc_W = TearOff.DtInicioVencimento_vc
				End If
				Return Me._DtInicioVencimento_vc_W
			End Get
		End Property

		Public ReadOnly Property DtFinalVencimento_vc() As AggregateParameter
			Get
				If Me._DtFinalVencimento_vc_W Is Nothing Then
					Me._DtFinalVencimento_vc_W = TearOff.DtFinalVencimento_vc
				End If
				Return Me._DtFinalVencimento_vc_W
			End Get
		End Property

		Public ReadOnly Property SomarDespesaVenda_vc() As AggregateParameter
			Get
				If Me._SomarDespesaVenda_vc_W Is Nothing Then
					Me._SomarDespesaVenda_vc_W = TearOff.SomarDespesaVenda_vc
				End If
				Return Me._SomarDespesaVenda_vc_W
			End Get
		End Property

		Public ReadOnly Property ConsiderarReceitaFinanceira_vc() As AggregateParameter
			Get
				If Me._ConsiderarReceitaFinanceira_vc_W Is Nothing Then
					Me._ConsiderarReceitaFinanceira_vc_W = TearOff.ConsiderarReceitaFinanceira_vc
				End If
				Return Me._ConsiderarReceitaFinanceira_vc_W
			End Get
		End Property

		Public ReadOnly Property GerarVendaAntecipacao_vc() As AggregateParameter
			Get
				If Me._GerarVendaAntecipacao_vc_W Is Nothing Then
					Me._GerarVendaAntecipacao_vc_W = TearOff.GerarVendaAntecipacao_vc
				End If
				Return Me._GerarVendaAntecipacao_vc_W
			End Get
		End Property

		Public ReadOnly Property Valor_vc() As AggregateParameter
			Get
				If Me._Valor_vc_W Is Nothing Then
					Me._Valor_vc_W = TearOff.Valor_vc
				End If
				Return Me._Valor_vc_W
			End Get
		End Property

		Public ReadOnly Property Produto_vc() As AggregateParameter
			Get
				If Me._Produto_vc_W Is Nothing Then
					Me._Produto_vc_W = TearOff.Produto_vc
				End If
				Return Me._Produto_vc_W
			End Get
		End Property

		Public ReadOnly Property PermitirReneg_vc() As AggregateParameter
			Get
				If Me._PermitirReneg_vc_W Is Nothing Then
					Me._PermitirReneg_vc_W = TearOff.PermitirReneg_vc
				End If
				Return Me._PermitirReneg_vc_W
			End Get
		End Property

		Public ReadOnly Property IdCrgc_vc() As AggregateParameter
			Get
				If Me._IdCrgc_vc_W Is Nothing Then
					Me._IdCrgc_vc_W = TearOff.IdCrgc_vc
				End If
				Return Me._IdCrgc_vc_W
			End Get
		End Property
	
		''' <summary>
		''' Cache and query are cleared together, for the same reason as in WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

	
		' Clearing the caches lets the next cached read register a new aggregate.
		_Id_vc_W = Nothing
		_Anexos_vc_W = Nothing
		_StatusContrato_vc_W = Nothing
		_NumeroContrato_vc_W = Nothing
		_Descricao_vc_W = Nothing
		_Empresa_vc_W = Nothing
		_DataContrato_vc_W = Nothing
		_CompradorCarteira_vc_W = Nothing
		_RiscoContrato_vc_W = Nothing
		_NumMven_vc_W = Nothing
		_DataVenda_vc_W = Nothing
		_ObraVenda_vc_W = Nothing
		_UsrCad_vc_W = Nothing
		_DataCad_vc_W = Nothing
		_UsrAprov_vc_W = Nothing
		_DataAprov_vc_W = Nothing
		_UsrDesaprov_vc_W = Nothing
		_DataDesaprov_vc_W = Nothing
		_IdHistorico_vc_W = Nothing
		_DtInicioVencimento_vc_W = Nothing
		_DtFinalVencimento_vc_W = Nothing
		_SomarDespesaVenda_vc_W = Nothing
		_ConsiderarReceitaFinanceira_vc_W = Nothing
		_GerarVendaAntecipacao_vc_W = Nothing
		_Valor_vc_W = Nothing
		_Produto_vc_W = Nothing
		_PermitirReneg_vc_W = Nothing
		_IdCrgc_vc_W = Nothing
			' This reset touches only aggregate state; where conditions are cleared by
			' WhereClauseReset.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' One aggregate cache per column, Nothing until its first cached read.
		''' </summary>
		Private _Id_vc_W As AggregateParameter = Nothing
		Private _Anexos_vc_W As AggregateParameter = Nothing
		Private _StatusContrato_vc_W As AggregateParameter = Nothing
		Private _NumeroContrato_vc_W As AggregateParameter = Nothing
		Private _Descricao_vc_W As AggregateParameter = Nothing
		Private _Empresa_vc_W As AggregateParameter = Nothing
		Private _DataContrato_vc_W As AggregateParameter = Nothing
		Private _CompradorCarteira_vc_W As AggregateParameter = Nothing
		Private _RiscoContrato_vc_W As AggregateParameter = Nothing
		Private _NumMven_vc_W As AggregateParameter = Nothing
		Private _DataVenda_vc_W As AggregateParameter = Nothing
		Private _ObraVenda_vc_W As AggregateParameter = Nothing
		Private _UsrCad_vc_W As AggregateParameter = Nothing
		Private _DataCad_vc_W As AggregateParameter = Nothing
		Private _UsrAprov_vc_W As AggregateParameter = Nothing
		Private _DataAprov_vc_W As AggregateParameter = Nothing
		Private _UsrDesaprov_vc_W As AggregateParameter = Nothing
		Private _DataDesaprov_vc_W As AggregateParameter = Nothing
		Private _IdHistorico_vc_W As AggregateParameter = Nothing
		Private _DtInicioVencimento_vc_W As AggregateParameter = Nothing
		Private _DtFinalVencimento_vc_W As AggregateParameter = Nothing
		Private _SomarDespesaVenda_vc_W As AggregateParameter = Nothing
		Private _ConsiderarReceitaFinanceira_vc_W As AggregateParameter = Nothing
		Private _GerarVendaAntecipacao_vc_W As AggregateParameter = Nothing
		Private _Valor_vc_W As AggregateParameter = Nothing
		Private _Produto_vc_W As AggregateParameter = Nothing
		Private _PermitirReneg_vc_W As AggregateParameter = Nothing
		Private _IdCrgc_vc_W As AggregateParameter = Nothing

		''' <summary>
		''' The entity whose Query the aggregates are added to.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Created on first access, with one instance per entity, so its cached aggregates persist
	''' until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			' The clause receives this entity, so aggregates registered through it belong to this
			' entity's Query.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
			
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

#Region "Fill Methods"
	
	''' <summary>
	''' Builds the INSERT from the CreateParameters collection, so the column list and the bound
	''' values come from the same ordered list.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		
		Dim cmd As Command = New Command()
		Dim sbFields As New System.Text.StringBuilder
		Dim sbParams As New System.Text.StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
	
		' Fills all 28 parameters first, the key included, so the loop below can derive the column
		' list from them.
		CreateParameters(cmd)
		
		' The loop keeps the collection order, which is the order the positional placeholders bind
		' in.
		For Each p As Parameter In cmd.Parameters
			
			' The identity column is left out of the column list because SQL Server assigns
			' its value. Its parameter stays in the collection only to receive that value.
			If p.Name <> Parameters.Id_vc.Name Then
				sbFields.Append("[")
				' The column name is the parameter name with "@" removed; for example,
				' "@Valor_vc" becomes "[Valor_vc],". Each name in Parameters must therefore
				' stay equal to "@" plus the real column name.
				sbFields.Append(p.Name.Replace("@", ""))
				sbFields.Append("],")
				' Each listed column gets one positional placeholder, so the number of names and
				' the number of "?" always match.
				sbParams.Append("?,")
			End If
	
		Next
		
		Dim parametro As Parameter = new ParameterClass()
		' Id_vc is switched to output so that the identity generated by this INSERT is written
		' back into the parameter. SCOPE_IDENTITY() returns the identity created in the same
		' scope, so identities created by triggers on other tables do not replace it.
		cmd.Parameters(Parameters.Id_vc.Name).Direction = ParameterDirectionEnum.adParamOutput

		' The statement uses positional "?" placeholders, so parameters bind strictly in the
		' order of cmd.Parameters. The first N placeholders fill the N columns listed. The
		' final "?" after SCOPE_IDENTITY() binds to Id_vc, which CreateParameters appends
		' last. With the 27 non-key parameters, that gives 27 column names, 27 "?" in VALUES
		' and one more "?" for the key. Moving Id_vc away from the end of CreateParameters
		' would bind the wrong values.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
					New Object() {Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbParams.ToString(0, sbParams.Length - 1), "?"})

		' Trimming with ToString(0, Length - 1) drops the trailing comma from both builders. With
		' 27 non-key columns, the field list ends in [IdCrgc_vc] and the value list in a single
		' "?".
		Return cmd
			
	End Function
	
	''' <summary>
	''' Uses the same parameter list as the insert, including Id_vc, and GetSQLUpdate builds the
	''' statement text from that collection. The order of CreateParameters matters here too.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		' The update uses a new collection, built the same way as the insert's but without the
		' output direction change made there.
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)
		' GetSQLUpdate receives the whole collection, key included, and the statement layout comes
		' from the base class.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function
	
	''' <summary>
	''' Deletes by key alone. Only Id_vc is appended, so GetWherePrimaryKey must refer to no
	''' other parameter.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim sb As New System.Text.StringBuilder
		Dim cmd As Command = New Command()
		' Text command, so the declarations and the DELETE are sent as one batch.
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' The key parameter is the only entry, so the declarations list only @Id_vc.
		cmd.Parameters.Append(Parameters.Id_vc)
		' The declarations come before the DELETE so that the key condition can use the
		' declared name.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The resulting text is the declaration of @Id_vc, then DELETE FROM [VendaCarteira] WHERE,
		' then the key condition. The brackets keep the table name intact even though LoadAll
		' leaves them out.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd
		
		
	End Function
	
	''' <summary>
	''' Appends one parameter per column. Id_vc goes last on purpose: the insert text relies on
	''' that position for its output placeholder, and the update command is built from the same
	''' collection.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		
		' The order here fixes the binding order of the insert: Anexos_vc binds the first "?" and
		' IdCrgc_vc the twenty-seventh.
		cmd.Parameters.Append(Parameters.Anexos_vc)
		cmd.Parameters.Append(Parameters.StatusContrato_vc)
		cmd.Parameters.Append(Parameters.NumeroContrato_vc)
		cmd.Parameters.Append(Parameters.Descricao_vc)
		cmd.Parameters.Append(Parameters.Empresa_vc)
		cmd.Parameters.Append(Parameters.DataContrato_vc)
		cmd.Parameters.Append(Parameters.CompradorCarteira_vc)
		cmd.Parameters.Append(Parameters.RiscoContrato_vc)
		cmd.Parameters.Append(Parameters.NumMven_vc)
		cmd.Parameters.Append(Parameters.DataVenda_vc)
		cmd.Parameters.Append(Parameters.ObraVenda_vc)
		cmd.Parameters.Append(Parameters.UsrCad_vc)
		cmd.Parameters.Append(Parameters.DataCad_vc)
		cmd.Parameters.Append(Parameters.UsrAprov_vc)
		cmd.Parameters.Append(Parameters.DataAprov_vc)
		cmd.Parameters.Append(Parameters.UsrDesaprov_vc)
		cmd.Parameters.Append(Parameters.DataDesaprov_vc)
		cmd.Parameters.Append(Parameters.IdHistorico_vc)
		cmd.Parameters.Append(Parameters.DtInicioVencimento_vc)
		cmd.Parameters.Append(Parameters.DtFinalVencimento_vc)
		cmd.Parameters.Append(Parameters.SomarDespesaVenda_vc)
		cmd.Parameters.Append(Parameters.ConsiderarReceitaFinanceira_vc)
		cmd.Parameters.Append(Parameters.GerarVendaAntecipacao_vc)
		cmd.Parameters.Append(Parameters.Valor_vc)
		cmd.Parameters.Append(Parameters.Produto_vc)
		cmd.Parameters.Append(Parameters.PermitirReneg_vc)
		cmd.Parameters.Append(Parameters.IdCrgc_vc)
		' A new column must be appended above this line, not after it.
		cmd.Parameters.Append(Parameters.Id_vc)
	
	End Sub
	
#End Region	

#Region "Override Methods"

	'Returns the Primary Key of the table (Id_vc)
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		' The key has a single column. LoadByPrimaryKey, FindByPrimaryKey and the delete all
		' look rows up by Id_vc only.
		Return New String() {ColumnNames.Id_vc}
		
	End Function
	
	'Returns the Identity Column
	Protected Overrides Function GetIdentityField() As String
	
		' The identity column is the key column itself, which is why the insert omits it and
		' reads it back.
		Return ColumnNames.Id_vc
		
	End Function
	
#End Region

#Region "Custom Methods"

	''' <summary>
	''' Moves the cursor to a 0-based row index by rewinding and stepping forward, so the cost
	''' grows with Index. For example, Index 3 gives a Rewind and then three MoveNext calls,
	''' landing on the fourth row. A zero or negative index lands on the first row. An index at
	''' or beyond RowCount steps RowCount - 1 times, which leaves the cursor on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' Checked first so that an index past the end never runs the general loop. With RowCount
		' 0, the loop bound is -2 and no MoveNext happens.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' The bound RowCount - 2 gives RowCount - 1 steps. For 5 rows, i runs from 0 to 3,
			' which is four steps and lands on the fifth row.
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		Else
			' Negative indexes are treated like 0 instead of being rejected.
			If Index <= 0 Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				' For Index 2, i runs from 0 to 1: two MoveNext calls after Rewind, landing on the
				' third row.
				For i As Integer = 0 To Index - 1
					MyBase.MoveNext()
				Next
			End If
		End If
	End Sub

#End Region


#Region "Query Join"
	
	''' <summary>
	''' Stays Nothing until Joins is read; until then no join list is handed to the query by this
	''' class.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	
	''' <summary>
	''' The proxy is created and handed to the query only on first access. Later reads return
	''' the same list, so joins added through it remain attached to the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get	
			
			' The check makes SetJoins run at most once per entity through this property.
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
				
			End If
			
			Return _joins
			
		End Get
	End Property

	''' <summary>
	''' Exposes per-column conditions for one joined table. The cached properties read through
	''' TearOff, and TearOff returns existing conditions instead of adding new ones.
	''' </summary>
	<ComVisible(false)> _
	Public Class JoinClause

		''' <summary>
		''' The clause only wraps the JoinParameter. Every condition it creates is stored in that
		''' parameter's JoinConditions.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
	
			Me._joinparameter = JParameter
	
		End Sub
		
		''' <summary>
		''' Created on the first read, and bound to the same JoinParameter as the clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
			
				If _tearOff Is Nothing Then
	 				_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(false)> _
		Public Class TearOffJoinParameter

			''' <summary>
			''' The tear-off works directly on the JoinParameter, not on the clause, so its lookups
			''' see conditions added by any clause that wraps the same parameter.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Id_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					' Join conditions are keyed by column name. Reading the same column again
					' returns the existing condition, so repeated reads never add a duplicate;
					' this differs from the Where tear-off.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Id_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.Id_vc)
					Else
						' The table name is written out literally here and must stay equal to
						' QuerySource.
						where = New JoinCondition(ColumnNames.Id_vc, Parameters.Id_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						' AddJoinCondition is given the condition only when the key was absent,
						' which keeps one entry per column name.
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property Anexos_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.Anexos_vc)
					Else
						' Follows the same lookup-then-add pattern as Id_vc, keyed by the column
						' name.
						where = New JoinCondition(ColumnNames.Anexos_vc, Parameters.Anexos_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property StatusContrato_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.StatusContrato_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.StatusContrato_vc)
					Else
						where = New JoinCondition(ColumnNames.StatusContrato_vc, Parameters.StatusContrato_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property NumeroContrato_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumeroContrato_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.NumeroContrato_vc)
					Else
						' The 25-character VarChar parameter goes into the join condition too.
						where = New JoinCondition(ColumnNames.NumeroContrato_vc, Parameters.NumeroContrato_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property Descricao_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.Descricao_vc)
					Else
						where = New JoinCondition(ColumnNames.Descricao_vc, Parameters.Descricao_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property Empresa_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_vc)
					Else
						where = New JoinCondition(ColumnNames.Empresa_vc, Parameters.Empresa_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property DataContrato_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataContrato_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.DataContrato_vc)
					Else
						where = New JoinCondition(ColumnNames.DataContrato_vc, Parameters.DataContrato_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property CompradorCarteira_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CompradorCarteira_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.CompradorCarteira_vc)
					Else
						where = New JoinCondition(ColumnNames.CompradorCarteira_vc, Parameters.CompradorCarteira_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property RiscoContrato_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.RiscoContrato_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.RiscoContrato_vc)
					Else
						where = New JoinCondition(ColumnNames.RiscoContrato_vc, Parameters.RiscoContrato_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property NumMven_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMven_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.NumMven_vc)
					Else
						where = New JoinCondition(ColumnNames.NumMven_vc, Parameters.NumMven_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property DataVenda_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataVenda_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.DataVenda_vc)
					Else
						where = New JoinCondition(ColumnNames.DataVenda_vc, Parameters.DataVenda_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property ObraVenda_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraVenda_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.ObraVenda_vc)
					Else
						where = New JoinCondition(ColumnNames.ObraVenda_vc, Parameters.ObraVenda_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property UsrCad_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrCad_vc)
					Else
						where = New JoinCondition(ColumnNames.UsrCad_vc, Parameters.UsrCad_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property DataCad_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.DataCad_vc)
					Else
						where = New JoinCondition(ColumnNames.DataCad_vc, Parameters.DataCad_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property UsrAprov_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAprov_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrAprov_vc)
					Else
						where = New JoinCondition(ColumnNames.UsrAprov_vc, Parameters.UsrAprov_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property DataAprov_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAprov_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.DataAprov_vc)
					Else
						where = New JoinCondition(ColumnNames.DataAprov_vc, Parameters.DataAprov_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property UsrDesaprov_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrDesaprov_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrDesaprov_vc)
					Else
						where = New JoinCondition(ColumnNames.UsrDesaprov_vc, Parameters.UsrDesaprov_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property DataDesaprov_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataDesaprov_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.DataDesaprov_vc)
					Else
						where = New JoinCondition(ColumnNames.DataDesaprov_vc, Parameters.DataDesaprov_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property IdHistorico_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.IdHistorico_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.IdHistorico_vc)
					Else
						where = New JoinCondition(ColumnNames.IdHistorico_vc, Parameters.IdHistorico_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property DtInicioVencimento_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtInicioVencimento_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.DtInicioVencimento_vc)
					Else
						where = New JoinCondition(ColumnNames.DtInicioVencimento_vc, Parameters.DtInicioVencimento_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property DtFinalVencimento_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtFinalVencimento_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.DtFinalVencimento_vc)
					Else
						where = New JoinCondition(ColumnNames.DtFinalVencimento_vc, Parameters.DtFinalVencimento_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property SomarDespesaVenda_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.SomarDespesaVenda_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.SomarDespesaVenda_vc)
					Else
						where = New JoinCondition(ColumnNames.SomarDespesaVenda_vc, Parameters.SomarDespesaVenda_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property ConsiderarReceitaFinanceira_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ConsiderarReceitaFinanceira_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.ConsiderarReceitaFinanceira_vc)
					Else
						where = New JoinCondition(ColumnNames.ConsiderarReceitaFinanceira_vc, Parameters.ConsiderarReceitaFinanceira_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property GerarVendaAntecipacao_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.GerarVendaAntecipacao_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.GerarVendaAntecipacao_vc)
					Else
						where = New JoinCondition(ColumnNames.GerarVendaAntecipacao_vc, Parameters.GerarVendaAntecipacao_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property Valor_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.Valor_vc)
					Else
						' The join condition on Valor_vc carries the adDouble parameter, so the
						' two sides are compared as floating-point values.
						where = New JoinCondition(ColumnNames.Valor_vc, Parameters.Valor_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property Produto_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Produto_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.Produto_vc)
					Else
						where = New JoinCondition(ColumnNames.Produto_vc, Parameters.Produto_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property PermitirReneg_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PermitirReneg_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.PermitirReneg_vc)
					Else
						where = New JoinCondition(ColumnNames.PermitirReneg_vc, Parameters.PermitirReneg_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			Public ReadOnly Property IdCrgc_vc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.IdCrgc_vc) Then
						where = Me._clause.JoinConditions(ColumnNames.IdCrgc_vc)
					Else
						where = New JoinCondition(ColumnNames.IdCrgc_vc, Parameters.IdCrgc_vc, "", WhereParameter.Operand.Equal, False, Nothing, "VendaCarteira")
						Me._clause.AddJoinCondition(where)
						
					End If
					
					Return where
					
					
				End Get
			End Property

			''' <summary>
			''' The JoinParameter that holds the conditions; it is shared with the enclosing
			''' JoinClause.
			''' </summary>
			Private _clause as JoinParameter
		End Class

		''' <summary>
		''' Result columns are kept on the JoinParameter, so they survive even though JoinsProxy
		''' hands out a new JoinClause on each read.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		''' <summary>
		''' Clears only the result columns; the join conditions stay in place.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub		
		''' <summary>
		''' Protected, so only a derived clause can call it. It empties the stored conditions and
		''' every cache together, so no cached property keeps a condition the JoinParameter no
		''' longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Id_vc_J = Nothing
			_Anexos_vc_J = Nothing
			_StatusContrato_vc_J = Nothing
			_NumeroContrato_vc_J = Nothing
			_Descricao_vc_J = Nothing
			_Empresa_vc_J = Nothing
			_DataContrato_vc_J = Nothing
			_CompradorCarteira_vc_J = Nothing
			_RiscoContrato_vc_J = Nothing
			_NumMven_vc_J = Nothing
			_DataVenda_vc_J = Nothing
			_ObraVenda_vc_J = Nothing
			_UsrCad_vc_J = Nothing
			_DataCad_vc_J = Nothing
			_UsrAprov_vc_J = Nothing
			_DataAprov_vc_J = Nothing
			_UsrDesaprov_vc_J = Nothing
			_DataDesaprov_vc_J = Nothing
			_IdHistorico_vc_J = Nothing
			_DtInicioVencimento_vc_J = Nothing
			_DtFinalVencimento_vc_J = Nothing
			_SomarDespesaVenda_vc_J = Nothing
			_ConsiderarReceitaFinanceira_vc_J = Nothing
			_GerarVendaAntecipacao_vc_J = Nothing
			_Valor_vc_J = Nothing
			_Produto_vc_J = Nothing
			_PermitirReneg_vc_J = Nothing
			_IdCrgc_vc_J = Nothing
		End Sub

		''' <summary>
		''' Adds a join condition between a column of another joined table, or of this table
		''' when FromJoinClause is Nothing, and the column given by ColumnParameter. The key is
		''' the source column text, so asking twice for the same source returns the first
		''' condition.
		''' </summary>
		Public Function AddJoinCondition( FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
		
			Dim condition As JoinCondition
			Dim fromColumn As String
			
			'Verifing if is Auto Join
			If FromJoinClause Is Nothing Then
				' With no source clause the column name stands bare, which is how this table
				' is joined to itself.
				fromColumn = ColumnParameter.Name.Replace("@","")
			Else
				' For example, alias "V2" and parameter "@Valor_vc" give "[V2].[Valor_vc]".
				fromColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@","") + "]"
			End If
			
			' The lookup uses the built column text, so the same alias and column return the
			' existing condition even when a different Operand is passed; the first call's Operand
			' stays.
			If _joinparameter.JoinConditions.ContainsKey(fromColumn) Then
				condition = _joinparameter.JoinConditions(fromColumn)
			Else
				' No table name is passed here, unlike the tear-off conditions, which pass
				' "VendaCarteira".
				condition = New JoinCondition(fromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If

			Return condition
			
			
		End Function

		''' <summary>
		''' Created on the first read of TearOff and bound to _joinparameter.
		''' </summary>
		Private _tearOff As TearOffJoinParameter		

		''' <summary>
		''' A cache on top of the tear-off, which itself returns existing conditions. After
		''' ClearJoinConditions, both layers start empty.
		''' </summary>
		Public ReadOnly Property Id_vc() As JoinCondition
			Get
				If Me._Id_vc_J Is Nothing Then
					Me._Id_vc_J = TearOff.Id_vc
				End If
				Return Me._Id_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property Anexos_vc() As JoinCondition
			Get
				If Me._Anexos_vc_J Is Nothing Then
					Me._Anexos_vc_J = TearOff.Anexos_vc
				End If
				Return Me._Anexos_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property StatusContrato_vc() As JoinCondition
			Get
				If Me._StatusContrato_vc_J Is Nothing Then
					Me._StatusContrato_vc_J = TearOff.StatusContrato_vc
				End If
				Return Me._StatusContrato_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property NumeroContrato_vc() As JoinCondition
			Get
				If Me._NumeroContrato_vc_J Is Nothing Then
					Me._NumeroContrato_vc_J = TearOff.NumeroContrato_vc
				End If
				Return Me._NumeroContrato_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property Descricao_vc() As JoinCondition
			Get
				If Me._Descricao_vc_J Is Nothing Then
					Me._Descricao_vc_J = TearOff.Descricao_vc
				End If
				Return Me._Descricao_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property Empresa_vc() As JoinCondition
			Get
				If Me._Empresa_vc_J Is Nothing Then
					Me._Empresa_vc_J = TearOff.Empresa_vc
				End If
				Return Me._Empresa_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property DataContrato_vc() As JoinCondition
			Get
				If Me._DataContrato_vc_J Is Nothing Then
					Me._DataContrato_vc_J = TearOff.DataContrato_vc
				End If
				Return Me._DataContrato_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property CompradorCarteira_vc() As JoinCondition
			Get
				If Me._CompradorCarteira_vc_J Is Nothing Then
					Me._CompradorCarteira_vc_J = TearOff.CompradorCarteira_vc
				End If
				Return Me._CompradorCarteira_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property RiscoContrato_vc() As JoinCondition
			Get
				If Me._RiscoContrato_vc_J Is Nothing Then
					Me._RiscoContrato_vc_J = TearOff.RiscoContrato_vc
				End If
				Return Me._RiscoContrato_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property NumMven_vc() As JoinCondition
			Get
				If Me._NumMven_vc_J Is Nothing Then
					Me._NumMven_vc_J = TearOff.NumMven_vc
				End If
				Return Me._NumMven_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property DataVenda_vc() As JoinCondition
			Get
				If Me._DataVenda_vc_J Is Nothing Then
					Me._DataVenda_vc_J = TearOff.DataVenda_vc
				End If
				Return Me._DataVenda_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property ObraVenda_vc() As JoinCondition
			Get
				If Me._ObraVenda_vc_J Is Nothing Then
					Me._ObraVenda_vc_J = TearOff.ObraVenda_vc
				End If
				Return Me._ObraVenda_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property UsrCad_vc() As JoinCondition
			Get
				If Me._UsrCad_vc_J Is Nothing Then
					Me._UsrCad_vc_J = TearOff.UsrCad_vc
				End If
				Return Me._UsrCad_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property DataCad_vc() As JoinCondition
			Get
				If Me._DataCad_vc_J Is Nothing Then
					Me._DataCad_vc_J = TearOff.DataCad_vc
				End If
				Return Me._DataCad_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property UsrAprov_vc() As JoinCondition
			Get
				If Me._UsrAprov_vc_J Is Nothing Then
					Me._UsrAprov_vc_J = TearOff.UsrAprov_vc
				End If
				Return Me._UsrAprov_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property DataAprov_vc() As JoinCondition
			Get
				If Me._DataAprov_vc_J Is Nothing Then
					Me._DataAprov_vc_J = TearOff.DataAprov_vc
				End If
				Return Me._DataAprov_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property UsrDesaprov_vc() As JoinCondition
			Get
				If Me._UsrDesaprov_vc_J Is Nothing Then
					Me._UsrDesaprov_vc_J = TearOff.UsrDesaprov_vc
				End If
				Return Me._UsrDesaprov_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property DataDesaprov_vc() As JoinCondition
			Get
				If Me._DataDesaprov_vc_J Is Nothing Then
					Me._DataDesaprov_vc_J = TearOff.DataDesaprov_vc
				End If
				Return Me._DataDesaprov_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property IdHistorico_vc() As JoinCondition
			Get
				If Me._IdHistorico_vc_J Is Nothing Then
					Me._IdHistorico_vc_J = TearOff.IdHistorico_vc
				End If
				Return Me._IdHistorico_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property DtInicioVencimento_vc() As JoinCondition
			Get
				If Me._DtInicioVencimento_vc_J Is Nothing Then
					Me._DtInicioVencimento_vc_J = TearOff.DtInicioVencimento_vc
				End If
				Return Me._DtInicioVencimento_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property DtFinalVencimento_vc() As JoinCondition
			Get
				If Me._DtFinalVencimento_vc_J Is Nothing Then
					Me._DtFinalVencimento_vc_J = TearOff.DtFinalVencimento_vc
				End If
				Return Me._DtFinalVencimento_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property SomarDespesaVenda_vc() As JoinCondition
			Get
				If Me._SomarDespesaVenda_vc_J Is Nothing Then
					Me._SomarDespesaVenda_vc_J = TearOff.SomarDespesaVenda_vc
				End If
				Return Me._SomarDespesaVenda_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property ConsiderarReceitaFinanceira_vc() As JoinCondition
			Get
				If Me._ConsiderarReceitaFinanceira_vc_J Is Nothing Then
					Me._ConsiderarReceitaFinanceira_vc_J = TearOff.ConsiderarReceitaFinanceira_vc
				End If
				Return Me._ConsiderarReceitaFinanceira_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property GerarVendaAntecipacao_vc() As JoinCondition
			Get
				If Me._GerarVendaAntecipacao_vc_J Is Nothing Then
					Me._GerarVendaAntecipacao_vc_J = TearOff.GerarVendaAntecipacao_vc
				End If
				Return Me._GerarVendaAntecipacao_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property Valor_vc() As JoinCondition
			Get
				If Me._Valor_vc_J Is Nothing Then
					Me._Valor_vc_J = TearOff.Valor_vc
				End If
				Return Me._Valor_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property Produto_vc() As JoinCondition
			Get
				If Me._Produto_vc_J Is Nothing Then
					Me._Produto_vc_J = TearOff.Produto_vc
				End If
				Return Me._Produto_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property PermitirReneg_vc() As JoinCondition
			Get
				If Me._PermitirReneg_vc_J Is Nothing Then
					Me._PermitirReneg_vc_J = TearOff.PermitirReneg_vc
				End If
				Return Me._PermitirReneg_vc_J
			End Get
		End Property		
		
		Public ReadOnly Property IdCrgc_vc() As JoinCondition
			Get
				If Me._IdCrgc_vc_J Is Nothing Then
					Me._IdCrgc_vc_J = TearOff.IdCrgc_vc
				End If
				Return Me._IdCrgc_vc_J
			End Get
		End Property		
		
		
		''' <summary>
		''' One join cache per column, Nothing until its first cached read or after
		''' ClearJoinConditions.
		''' </summary>
		Private _Id_vc_J As JoinCondition = Nothing
		Private _Anexos_vc_J As JoinCondition = Nothing
		Private _StatusContrato_vc_J As JoinCondition = Nothing
		Private _NumeroContrato_vc_J As JoinCondition = Nothing
		Private _Descricao_vc_J As JoinCondition = Nothing
		Private _Empresa_vc_J As JoinCondition = Nothing
		Private _DataContrato_vc_J As JoinCondition = Nothing
		Private _CompradorCarteira_vc_J As JoinCondition = Nothing
		Private _RiscoContrato_vc_J As JoinCondition = Nothing
		Private _NumMven_vc_J As JoinCondition = Nothing
		Private _DataVenda_vc_J As JoinCondition = Nothing
		Private _ObraVenda_vc_J As JoinCondition = Nothing
		Private _UsrCad_vc_J As JoinCondition = Nothing
		Private _DataCad_vc_J As JoinCondition = Nothing
		Private _UsrAprov_vc_J As JoinCondition = Nothing
		Private _DataAprov_vc_J As JoinCondition = Nothing
		Private _UsrDesaprov_vc_J As JoinCondition = Nothing
		Private _DataDesaprov_vc_J As JoinCondition = Nothing
		Private _IdHistorico_vc_J As JoinCondition = Nothing
		Private _DtInicioVencimento_vc_J As JoinCondition = Nothing
		Private _DtFinalVencimento_vc_J As JoinCondition = Nothing
		Private _SomarDespesaVenda_vc_J As JoinCondition = Nothing
		Private _ConsiderarReceitaFinanceira_vc_J As JoinCondition = Nothing
		Private _GerarVendaAntecipacao_vc_J As JoinCondition = Nothing
		Private _Valor_vc_J As JoinCondition = Nothing
		Private _Produto_vc_J As JoinCondition = Nothing
		Private _PermitirReneg_vc_J As JoinCondition = Nothing
		Private _IdCrgc_vc_J As JoinCondition = Nothing
		
		''' <summary>
		''' Set once in the constructor; every member of the clause reads or changes this parameter.
		''' </summary>
		Private _joinparameter As JoinParameter

	End Class

	''' <summary>
	''' A ListJoinsParameter whose indexer returns the typed JoinClause for an alias.
	''' </summary>
	<ComVisible(false)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary>
		''' Adds nothing to the base construction, so the list starts with whatever the base class
		''' holds.
		''' </summary>
		Public Sub New()
			
		End Sub
		
		''' <summary>
		''' Each read wraps the stored JoinParameter in a new JoinClause, so the per-column
		''' cache in JoinClause does not carry across reads; the join conditions themselves live
		''' in the JoinParameter. An alias that has not been added returns Nothing, and callers
		''' must check for it.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is checked first, so an unknown alias yields Nothing instead of
				' reaching MyBase.Item.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
				
			End Get
		End Property
	End Class
	
#End Region	

#Region "Validation | Tratamento de exceções"
	
	''' <summary>
	''' The only check is for required values; any exception is rethrown with its original
	''' stack.
	''' </summary>
	Private Sub ValidaDados(objVendaCarteiraInfo As VendaCarteiraInfo)
		
		' ValidaDados is called by AddNew(record), Insert and Alter, so all three apply the same
		' required-value rules.
		Try
			
			ValidaDadosNotNull(objVendaCarteiraInfo)
			
		Catch ex As Exception
			' Throw with no argument keeps the original stack, and no new exception is wrapped
			' around it.
			Throw
		End Try
		
	End Sub
	
	Private Sub ValidaDELETE(Id_vc As Integer)
		
	End Sub
	
	''' <summary>
	''' Collects every missing required value before throwing, so a single exception names all
	''' of them. For example, missing NumeroContrato_vc and DataVenda_vc give
	''' "NumeroContrato_vc,DataVenda_vc," with a trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objVendaCarteiraInfo As VendaCarteiraInfo)
		
		' Starts empty. Any appended name makes it non-empty and leads to the exception below.
		Dim NotNull As String = ""
		
		Try
		
			' Strings count as missing only when they are Nothing; an empty string passes.
			If objVendaCarteiraInfo.NumeroContrato_vc Is Nothing Then
				' Names are appended in the order of the checks, so the message lists the missing
				' columns in that order.
				NotNull += "NumeroContrato_vc,"
			End If
			
			If objVendaCarteiraInfo.Descricao_vc Is Nothing Then
				NotNull += "Descricao_vc,"
			End If
			
			' A DateTime is a value type and can never be Nothing, so each date is compared
			' with a midnight value instead.
			If objVendaCarteiraInfo.DataContrato_vc = "#12:00:00 AM#"
				NotNull += "DataContrato_vc,"
			End If
			
			If objVendaCarteiraInfo.DataVenda_vc = "#12:00:00 AM#"
				NotNull += "DataVenda_vc,"
			End If
			
			If objVendaCarteiraInfo.ObraVenda_vc Is Nothing Then
				NotNull += "ObraVenda_vc,"
			End If
			
			If objVendaCarteiraInfo.UsrCad_vc Is Nothing Then
				NotNull += "UsrCad_vc,"
			End If
			
			If objVendaCarteiraInfo.DataCad_vc = "#12:00:00 AM#"
				NotNull += "DataCad_vc,"
			End If
			
			If objVendaCarteiraInfo.DtInicioVencimento_vc = "#12:00:00 AM#"
				NotNull += "DtInicioVencimento_vc,"
			End If
			
			If objVendaCarteiraInfo.DtFinalVencimento_vc = "#12:00:00 AM#"
				NotNull += "DtFinalVencimento_vc,"
			End If
			
			' Numeric and Boolean columns, and the columns that allow NULL, are not checked
			' here.
			If NotNull <> "" Then
				' The exception carries the fixed message from ConstMsgUAU and the list of names;
				' with all nine checks failing, the list holds nine names.
				Throw New ExceptionValoresInvalidos(ConstMsgUAU.MsgArgumentoNulo, NotNull)
			End If
		
		Catch ex As Exception
			' Rethrows unchanged, including the exception raised just above.
			Throw
		End Try
	
	End Sub

#End Region	

#Region "[Comentário] AddNewLocal"
'conforme informações passadas , os dados serão adicionados não realizando mensagens de erros quando ocorrerem duplicidades na PrimaryKey
#End Region

	''' <summary>
	''' Copies a record into the loaded rows. If rows are loaded and one with the same key
	''' exists, that row is overwritten; otherwise a new row is added. Validation runs before
	''' any row is touched, so a record that fails validation leaves the loaded data unchanged.
	''' Id_vc is never copied, because the database assigns it.
	''' </summary>
	Public Overloads Sub AddNew(objVendaCarteiraInfo As VendaCarteiraInfo)
		
		' Any failure, in validation or while copying, is rethrown with its original stack.
		Try
			
			ValidaDados(objVendaCarteiraInfo)
			
			' With no rows loaded there is nothing to search, so FindByPrimaryKey is skipped and a
			' new row is always added.
			If Me.RowCount <> 0 Then
				' For a record whose Id_vc is 7, the loaded row with key 7 is the one overwritten.
				' A row added here gets no Id_vc from the record.
				MyBase.FindByPrimaryKey(objVendaCarteiraInfo)
				' FindByPrimaryKey leaves DefaultView at EOF when no row has the key. Only
				' then is a new row created, so an existing row is updated in place rather
				' than duplicated.
				If DefaultView.EOF Then MyBase.AddNew()
			Else
				MyBase.AddNew()
			End If
			
			' Only the columns that may be NULL (Anexos, UsrAprov, DataAprov, UsrDesaprov,
			' DataDesaprov, IdHistorico, Produto, IdCrgc) carry a NULL across. Every other
			' column receives the source value as is.
			If objVendaCarteiraInfo.IsColumnNull(objVendaCarteiraInfo.ColumnNames().Anexos_vc) Then
				' The NULL flag is read through the record's own ColumnNames(), and the same text
				' names the column on this entity.
				MyBase.SetColumnNull(objVendaCarteiraInfo.ColumnNames().Anexos_vc)
			Else
				Me.Anexos_vc = objVendaCarteiraInfo.Anexos_vc
			End If
			
			' Copied with no NULL check. Every unconditional copy below works the same way.
			Me.StatusContrato_vc = objVendaCarteiraInfo.StatusContrato_vc
			
			' The value reaches the row through the typed setter, after validation has already
			' rejected Nothing.
			Me.NumeroContrato_vc = objVendaCarteiraInfo.NumeroContrato_vc
			
			Me.Descricao_vc = objVendaCarteiraInfo.Descricao_vc
			
			Me.Empresa_vc = objVendaCarteiraInfo.Empresa_vc
			
			' A date that validation has already checked against the midnight value.
			Me.DataContrato_vc = objVendaCarteiraInfo.DataContrato_vc
			
			Me.CompradorCarteira_vc = objVendaCarteiraInfo.CompradorCarteira_vc
			
			Me.RiscoContrato_vc = objVendaCarteiraInfo.RiscoContrato_vc
			
			Me.NumMven_vc = objVendaCarteiraInfo.NumMven_vc
			
			Me.DataVenda_vc = objVendaCarteiraInfo.DataVenda_vc
			
			Me.ObraVenda_vc = objVendaCarteiraInfo.ObraVenda_vc
			
			Me.UsrCad_vc = objVendaCarteiraInfo.UsrCad_vc
			
			Me.DataCad_vc = objVendaCarteiraInfo.DataCad_vc
			
			If objVendaCarteiraInfo.IsColumnNull(objVendaCarteiraInfo.ColumnNames().UsrAprov_vc) Then
				MyBase.SetColumnNull(objVendaCarteiraInfo.ColumnNames().UsrAprov_vc)
			Else
				Me.UsrAprov_vc = objVendaCarteiraInfo.UsrAprov_vc
			End If
			
			If objVendaCarteiraInfo.IsColumnNull(objVendaCarteiraInfo.ColumnNames().DataAprov_vc) Then
				MyBase.SetColumnNull(objVendaCarteiraInfo.ColumnNames().DataAprov_vc)
			Else
				Me.DataAprov_vc = objVendaCarteiraInfo.DataAprov_vc
			End If
			
			If objVendaCarteiraInfo.IsColumnNull(objVendaCarteiraInfo.ColumnNames().UsrDesaprov_vc) Then
				MyBase.SetColumnNull(objVendaCarteiraInfo.ColumnNames().UsrDesaprov_vc)
			Else
				Me.UsrDesaprov_vc = objVendaCarteiraInfo.UsrDesaprov_vc
			End If
			
			If objVendaCarteiraInfo.IsColumnNull(objVendaCarteiraInfo.ColumnNames().DataDesaprov_vc) Then
				MyBase.SetColumnNull(objVendaCarteiraInfo.ColumnNames().DataDesaprov_vc)
			Else
				Me.DataDesaprov_vc = objVendaCarteiraInfo.DataDesaprov_vc
			End If
			
			If objVendaCarteiraInfo.IsColumnNull(objVendaCarteiraInfo.ColumnNames().IdHistorico_vc) Then
				MyBase.SetColumnNull(objVendaCarteiraInfo.ColumnNames().IdHistorico_vc)
			Else
				' Reached only when the record's IdHistorico_vc is not NULL.
				Me.IdHistorico_vc = objVendaCarteiraInfo.IdHistorico_vc
			End If
			
			Me.DtInicioVencimento_vc = objVendaCarteiraInfo.DtInicioVencimento_vc
			
			Me.DtFinalVencimento_vc = objVendaCarteiraInfo.DtFinalVencimento_vc
			
			Me.SomarDespesaVenda_vc = objVendaCarteiraInfo.SomarDespesaVenda_vc
			
			Me.ConsiderarReceitaFinanceira_vc = objVendaCarteiraInfo.ConsiderarReceitaFinanceira_vc
			
			Me.GerarVendaAntecipacao_vc = objVendaCarteiraInfo.GerarVendaAntecipacao_vc
			
			' Copied as a Double, with no rounding to scale 6 at this point.
			Me.Valor_vc = objVendaCarteiraInfo.Valor_vc
			
			If objVendaCarteiraInfo.IsColumnNull(objVendaCarteiraInfo.ColumnNames().Produto_vc) Then
				MyBase.SetColumnNull(objVendaCarteiraInfo.ColumnNames().Produto_vc)
			Else
				Me.Produto_vc = objVendaCarteiraInfo.Produto_vc
			End If
			
			Me.PermitirReneg_vc = objVendaCarteiraInfo.PermitirReneg_vc
			
			If objVendaCarteiraInfo.IsColumnNull(objVendaCarteiraInfo.ColumnNames().IdCrgc_vc) Then
				MyBase.SetColumnNull(objVendaCarteiraInfo.ColumnNames().IdCrgc_vc)
			Else
				Me.IdCrgc_vc = objVendaCarteiraInfo.IdCrgc_vc
			End If
			
		Catch ex As Exception
			' Rows changed before a failure stay as they are; only validation failures happen
			' before any row is touched.
			Throw
		End Try
		
	End Sub
	
#Region "[Comentário] Insert"
' Para utilização deste método, você dever TER um identificador auto-incremento (identity)![AUTO_INCREMENTO] na sua tabela 
' Este método irá adicionar as informações objVendaCarteiraInfo em seguida ira persisti-los ao banco. E retornará o ID da informação inserida
' <param name="objVendaCarteiraInfo">Informação a ser inserida</param>
#End Region

	''' <summary>
	''' Validates, then delegates to the base insert. The return value is whatever Id_vc holds
	''' in the record after MyBase.Insert has run.
	''' </summary>
	Public Function Insert(ByVal objVendaCarteiraInfo As VendaCarteiraInfo) As Integer 
		
		' Validation comes first, so an invalid record never reaches the base insert.
		Try
			
			ValidaDados(objVendaCarteiraInfo)
			MyBase.Insert(objVendaCarteiraInfo)
			
			' For a record whose Id_vc was 0 before the call, the result stays 0 unless
			' MyBase.Insert wrote the new identity into the record.
			Return objVendaCarteiraInfo.Id_vc	 		
			
		Catch ex As Exception
			Throw
		End Try
		
	End Function
	
	''' <summary>
	''' Validates with the same rules as Insert before the base update runs, so an update cannot
	''' clear a required value either.
	''' </summary>
	Public Sub Alter(ByVal objVendaCarteiraInfo As VendaCarteiraInfo) 
		
		Try
			
			ValidaDados(objVendaCarteiraInfo)
			' The record reaches the base update only after it passes validation.
			MyBase.Alter(objVendaCarteiraInfo)
			
		Catch ex As Exception
			Throw
		End Try
		
	End Sub
	
	''' <summary>
	''' Builds a record that carries only the key and hands it to the record-based overload.
	''' That overload removes the row from the database and from the loaded rows.
	''' </summary>
	Public Sub Delete(Id_vc As Integer)
		
		Try
			
			ValidaDELETE(Id_vc)
			
			' Only Id_vc is set. The rest of the record keeps its defaults, which the record
			' overload does not validate.
			Dim objVendaCarteiraInfo As VendaCarteiraInfo = New VendaCarteiraInfo()
			objVendaCarteiraInfo.Id_vc = Id_vc
			
			' The record overload removes the row from the database and then from any loaded rows.
			Delete(objVendaCarteiraInfo)
			
		Catch ex As Exception
			Throw
		End Try
		
	End Sub
	
#Region "[Comentário] Delete"
' Este método irá deletar o registro que foi passado, também removendo-o dos dados carregados
' <param name="objVendaCarteiraInfo">Informação a ser deletada</param>
#End Region

	''' <summary>
	''' Removes the row from the database first and then from the loaded rows. If the database
	''' delete throws, the loaded rows stay untouched. A key that is not among the loaded rows
	''' only affects the database.
	''' </summary>
	Public Sub Delete(objVendaCarteiraInfo As VendaCarteiraInfo)
		
		Dim objVendaCarteira As VendaCarteira = New VendaCarteira
		
		Try
			
			ValidaDELETE(objVendaCarteiraInfo.Id_vc)
			
			' The base delete receives the caller's record, so the key must already be set on
			' it.
			MyBase.Delete(objVendaCarteiraInfo)
			
			' With no loaded rows, only the database delete happens.
			If Me.RowCount <> 0
				
				' The position and filter are saved before FindByPrimaryKey moves the cursor
				' and restored after it, so the caller's current row and filter survive the
				' local removal.
				MyBase.ArmazenarPosicaoEFiltro()
				
				' A fresh record that carries only the key is used for the search, so that the
				' other values of the caller's record do not take part in the lookup.
				Dim objVendaCarteiraInfo1 As VendaCarteiraInfo = New VendaCarteiraInfo()
				objVendaCarteiraInfo1.Id_vc = objVendaCarteiraInfo.Id_vc
				
				' The search moves the cursor, which is why position and filter were saved just
				' before it.
				MyBase.FindByPrimaryKey(objVendaCarteiraInfo1)
				
				' EOF after the search means the key is not among the loaded rows, so nothing
				' local is removed.
				If Not DefaultView.EOF Then 
					' Deletes only the current row, the one FindByPrimaryKey landed on.
					DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Marks the local removal as already applied, since the database row is
					' already gone.
					AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				
				' Runs on both outcomes of the search, so the position and filter are restored
				' whether or not a row was removed.
				MyBase.RestaurarPosicaoFiltro()
				
			End If					
			
		Catch ex As Exception
			Throw
		End Try
		
	End Sub
	
	''' <summary>
	''' Builds a record from the current row. The copy is skipped when EOF or BOF is true, which
	''' means no current row; in that case a record with default values is returned. Columns
	''' that are NULL in the row keep the record's defaults.
	''' </summary>
	Public Function GetInfoData() As VendaCarteiraInfo
		
		' A new record each call, so changes to the returned record never reach the row.
		Dim objVendaCarteiraInfo As VendaCarteiraInfo = New VendaCarteiraInfo()
		
		' Either flag alone is enough to skip the copy. An empty row set, where both flags are
		' true, returns a record holding only defaults.
		If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
			
			' Id_vc is copied with no NULL check, unlike in AddNew(record), which never copies it.
			objVendaCarteiraInfo.Id_vc = Me.Id_vc
			
			' A NULL column is skipped, so the record keeps its default value for it.
			If Not MyBase.IsColumnNull("Anexos_vc") Then
				' These string literals must stay equal to the ColumnNames constants, because the
				' NULL checks here use text rather than the constants.
				objVendaCarteiraInfo.Anexos_vc = Me.Anexos_vc
			End If
			
			' Copied with no NULL check, like every unconditional copy below.
			objVendaCarteiraInfo.StatusContrato_vc = Me.StatusContrato_vc
			
			objVendaCarteiraInfo.NumeroContrato_vc = Me.NumeroContrato_vc
			
			objVendaCarteiraInfo.Descricao_vc = Me.Descricao_vc
			
			objVendaCarteiraInfo.Empresa_vc = Me.Empresa_vc
			
			objVendaCarteiraInfo.DataContrato_vc = Me.DataContrato_vc
			
			objVendaCarteiraInfo.CompradorCarteira_vc = Me.CompradorCarteira_vc
			
			objVendaCarteiraInfo.RiscoContrato_vc = Me.RiscoContrato_vc
			
			objVendaCarteiraInfo.NumMven_vc = Me.NumMven_vc
			
			objVendaCarteiraInfo.DataVenda_vc = Me.DataVenda_vc
			
			objVendaCarteiraInfo.ObraVenda_vc = Me.ObraVenda_vc
			
			objVendaCarteiraInfo.UsrCad_vc = Me.UsrCad_vc
			
			objVendaCarteiraInfo.DataCad_vc = Me.DataCad_vc
			
			If Not MyBase.IsColumnNull("UsrAprov_vc") Then
				' Reached only when the row holds a value for UsrAprov_vc.
				objVendaCarteiraInfo.UsrAprov_vc = Me.UsrAprov_vc
			End If
			
			If Not MyBase.IsColumnNull("DataAprov_vc") Then
				objVendaCarteiraInfo.DataAprov_vc = Me.DataAprov_vc
			End If
			
			If Not MyBase.IsColumnNull("UsrDesaprov_vc") Then
				objVendaCarteiraInfo.UsrDesaprov_vc = Me.UsrDesaprov_vc
			End If
			
			If Not MyBase.IsColumnNull("DataDesaprov_vc") Then
				objVendaCarteiraInfo.DataDesaprov_vc = Me.DataDesaprov_vc
			End If
			
			If Not MyBase.IsColumnNull("IdHistorico_vc") Then
				objVendaCarteiraInfo.IdHistorico_vc = Me.IdHistorico_vc
			End If
			
			objVendaCarteiraInfo.DtInicioVencimento_vc = Me.DtInicioVencimento_vc
			
			objVendaCarteiraInfo.DtFinalVencimento_vc = Me.DtFinalVencimento_vc
			
			objVendaCarteiraInfo.SomarDespesaVenda_vc = Me.SomarDespesaVenda_vc
			
			objVendaCarteiraInfo.ConsiderarReceitaFinanceira_vc = Me.ConsiderarReceitaFinanceira_vc
			
			objVendaCarteiraInfo.GerarVendaAntecipacao_vc = Me.GerarVendaAntecipacao_vc
			
			' Copied as the Double held in the row.
			objVendaCarteiraInfo.Valor_vc = Me.Valor_vc
			
			If Not MyBase.IsColumnNull("Produto_vc") Then
				' Reached only when the row holds a value for Produto_vc.
				objVendaCarteiraInfo.Produto_vc = Me.Produto_vc
			End If
			
			objVendaCarteiraInfo.PermitirReneg_vc = Me.PermitirReneg_vc
			
			If Not MyBase.IsColumnNull("IdCrgc_vc") Then
				objVendaCarteiraInfo.IdCrgc_vc = Me.IdCrgc_vc
			End If
			
		End If
		
		' The record is returned whether or not any value was copied.
		Return objVendaCarteiraInfo
		
	End Function

End Class
