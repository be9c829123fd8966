' Maps the NotaFiscalServElet table onto an ADO-backed entity. Typed and text accessors read and
' write the 28 columns of the current row. Nested clause classes let callers register filters,
' aggregates and joins on the entity's Query before a load. Rows are loaded by LoadAll or
' LoadByPrimaryKey, which pass SQL text and a parameter list to the base LoadFromSql. AddNew,
' Insert, Alter and Delete run a validation routine first and then hand off to the base, and the
' overridden command builders supply INSERT, UPDATE and DELETE text from the Parameters
' definitions in CreateParameters order. The two-part key, Empresa_nfse plus NumNf_nfse, drives
' loading, deleting and the search for a loaded row.
Option Strict Off
Option Explicit On
Option Compare Binary

Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Base entity for the NotaFiscalServElet table, keyed by Empresa_nfse plus NumNf_nfse. It is
''' MustInherit, so the derived NotaFiscalServElet class is the one that gets created.
''' </summary>
Public MustInherit Class _NotaFiscalServElet
Inherits Talledex.UAU.DAL.SqlClientEntity

''' <summary>
''' One MyFields instance per entity, with a Field slot for each of the 28 columns in ColumnNames
''' order. The field is private, so only this class can reach those slots.
''' </summary>
Private fields As MyFields = New MyFields()

''' <summary>
''' QuerySource is set before any clause, join or load can run, because each of them reads it. The
''' Where, Aggregate and Joins objects all start as Nothing and are created on first use.
''' </summary>
Public Sub New()
' QuerySource names the table for every statement built in this class, and for
' registering where conditions on the Query.
Me.QuerySource = "NotaFiscalServElet"
End Sub

#Region "Where Clause"
''' <summary>
''' Stays Nothing until Where is first read. WhereClauseReset empties the clause but keeps this same
''' object, so the reference handed out earlier stays valid.
''' </summary>
Private _whereClause As WhereClause = Nothing
''' <summary>
''' Created on first use, one per entity. Conditions added through it build up on the
''' entity's Query until WhereClauseReset is called.
''' </summary>
Public ReadOnly Property Where() As WhereClause
Get
If _whereClause Is Nothing Then
	' The clause is given Me, so conditions registered through it land on this entity's Query and
	' are tied to this entity's QuerySource.
	_whereClause = New WhereClause(Me)
End If

Return _whereClause
End Get
End Property
#End Region

#Region "Aggregate Clause"
''' <summary>
''' Stays Nothing until Aggregate is first read. AggregateClauseReset empties the clause but leaves
''' this object in place.
''' </summary>
Private _aggregateClause As AggregateClause = Nothing
''' <summary>
''' Created on first use, one per entity. Aggregates added through it build up on the
''' entity's Query until AggregateClauseReset is called.
''' </summary>
Public ReadOnly Property Aggregate() As AggregateClause
Get
If _aggregateClause Is Nothing Then
	' The clause is built with Me, so aggregates registered through it go to this entity's Query
	' and to no other entity.
	_aggregateClause = New AggregateClause(Me)
End If

Return _aggregateClause
End Get
End Property
#End Region

Public Overrides Sub AddNew()
' Adds a blank row through the base with no validation and no values. The overload that takes an
' info object, further down, is the path that validates and fills the columns.
MyBase.AddNew()
End Sub

''' <summary>
''' Loads every row of the table, with no filter and no parameters.
''' </summary>
Public Function LoadAll() As Boolean
' Nothing is passed because the SELECT text below contains no parameter references to bind.
Dim parameters As ListDictionary = Nothing
' The table name is not bracketed here, while LoadByPrimaryKey and the insert and delete commands
' wrap it in [ ].
Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource,  parameters)

End Function

''' <summary>
''' Both key parts are required. The WHERE text comes from GetWherePrimaryKey, and the
''' values come from the parameter list in the same key order.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal Empresa_nfse As Int16, ByVal NumNf_nfse As Int32) As Boolean
' ListDictionary enumerates in insertion order, so anything built from this list sees Empresa_nfse
' before NumNf_nfse, the same order GetPrimaryKeyFields returns.
Dim parameters As ListDictionary = New ListDictionary()
Dim where As String = ""
' Each entry maps the Parameter from the Parameters class to its value. Here that is
' @Empresa_nfse, typed SmallInt, mapped to the Int16 argument.
parameters.Add(_NotaFiscalServElet.Parameters.Empresa_nfse, Empresa_nfse)
' The second key part maps @NumNf_nfse, typed Int, to the Int32 argument. Both entries must be
' present for the declaration block to cover the full key.
parameters.Add(_NotaFiscalServElet.Parameters.NumNf_nfse, NumNf_nfse)

' The parameter declarations are placed before the SELECT text, so they run first in
' the same batch.
Dim sqlParam As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
' where is still empty at this point. The key condition is fetched on the next line
' and appended in the return statement.
Dim sql As String = sqlParam + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where
where = Me.GetWherePrimaryKey()

' Example: for company 1 and number 500, the text is the declaration block, then SELECT * FROM
' [NotaFiscalServElet] WHERE, then the key condition. The values 1 and 500 travel only in the
' parameter list, not in the SQL text. The Boolean result is whatever LoadFromSql returns.
Return MyBase.LoadFromSql(sql + where, parameters)
End Function

''' <summary>
''' The Static local keeps one NotaFiscalServEletColumnNames per entity instance, created on
''' the first call and returned by every later call.
''' </summary>
Public Function ColumnNamesCOM() As NotaFiscalServEletColumnNames
Static objColumnNames As NotaFiscalServEletColumnNames
If objColumnNames Is Nothing Then
objColumnNames = New NotaFiscalServEletColumnNames()
End If
Return objColumnNames
End Function

#Region "ColumnNames"
''' <summary>
''' Each constant is exactly its column's name. The Parameters names are the same text with an @ in
''' front, and GetInsertCommand and AddJoinCondition rely on that when they strip the @ to get the
''' column name back.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class ColumnNames
''' <summary>
''' First key column. GetPrimaryKeyFields returns it before NumNf_nfse, and LoadByPrimaryKey and
''' GetDeleteCommand add its parameter first.
''' </summary>
Public Const Empresa_nfse As String = "Empresa_nfse"
''' <summary>
''' Second and last key column. Together with Empresa_nfse it identifies the single row that
''' LoadByPrimaryKey, Delete and FindByPrimaryKey work on.
''' </summary>
Public Const NumNf_nfse As String = "NumNf_nfse"
Public Const CodVerificacao_nfse As String = "CodVerificacao_nfse"
Public Const NaturezaOperacao_nfse As String = "NaturezaOperacao_nfse"
Public Const RegimeEspecialTributacao_nfse As String = "RegimeEspecialTributacao_nfse"
Public Const OptanteSimplesNacional_nfse As String = "OptanteSimplesNacional_nfse"
Public Const IncetivadorCultural_nfse As String = "IncetivadorCultural_nfse"
Public Const CodTributacaoMunicipio_nfse As String = "CodTributacaoMunicipio_nfse"
Public Const NumGuia_nfse As String = "NumGuia_nfse"
Public Const DataQuitacaoGuia_nfse As String = "DataQuitacaoGuia_nfse"
Public Const EmpresaNfSub_nfse As String = "EmpresaNfSub_nfse"
Public Const NumNfSub_nfse As String = "NumNfSub_nfse"
Public Const CEIObra_nfse As String = "CEIObra_nfse"
Public Const CodigoART_nfse As String = "CodigoART_nfse"
Public Const MatriculaObraPrefeitura_nfse As String = "MatriculaObraPrefeitura_nfse"
Public Const AmbienteEmissao_nfse As String = "AmbienteEmissao_nfse"
Public Const ChaveNFSe_nfse As String = "ChaveNFSe_nfse"
''' <summary>
''' The only column whose parameter is Text rather than a sized VarChar or a fixed-size type.
''' </summary>
Public Const ArquivoXML_nfse As String = "ArquivoXML_nfse"
Public Const STCBS_nfse As String = "STCBS_nfse"
Public Const NumSTCBS_nfse As String = "NumSTCBS_nfse"
Public Const ClassTribCBS_nfse As String = "ClassTribCBS_nfse"
Public Const NumCTCBS_nfse As String = "NumCTCBS_nfse"
Public Const STCBSReg_nfse As String = "STCBSReg_nfse"
Public Const NumSTCBSReg_nfse As String = "NumSTCBSReg_nfse"
Public Const ClassTribCBSReg_nfse As String = "ClassTribCBSReg_nfse"
Public Const NumCTCBSReg_nfse As String = "NumCTCBSReg_nfse"
Public Const CodigoTiop_nfse As String = "CodigoTiop_nfse"
''' <summary>
''' Last of the 28 columns. CreateParameters ends with its parameter, so it is also the last column
''' and the last ? marker of the INSERT.
''' </summary>
Public Const TipoOperacao_nfse As String = "TipoOperacao_nfse"

End Class
#End Region

''' <summary>
''' Private and nested, so only this entity can create or reach it. Its properties are reference
''' slots that start as Nothing, as the language gives any unassigned reference property.
''' </summary>
Private Class MyFields
Public Property Empresa_nfse As Field
Public Property NumNf_nfse As Field
Public Property CodVerificacao_nfse As Field
Public Property NaturezaOperacao_nfse As Field
Public Property RegimeEspecialTributacao_nfse As Field
Public Property OptanteSimplesNacional_nfse As Field
Public Property IncetivadorCultural_nfse As Field
Public Property CodTributacaoMunicipio_nfse As Field
Public Property NumGuia_nfse As Field
Public Property DataQuitacaoGuia_nfse As Field
Public Property EmpresaNfSub_nfse As Field
Public Property NumNfSub_nfse As Field
Public Property CEIObra_nfse As Field
Public Property CodigoART_nfse As Field
Public Property MatriculaObraPrefeitura_nfse As Field
Public Property AmbienteEmissao_nfse As Field
Public Property ChaveNFSe_nfse As Field
Public Property ArquivoXML_nfse As Field
Public Property STCBS_nfse As Field
Public Property NumSTCBS_nfse As Field
Public Property ClassTribCBS_nfse As Field
Public Property NumCTCBS_nfse As Field
Public Property STCBSReg_nfse As Field
Public Property NumSTCBSReg_nfse As Field
Public Property ClassTribCBSReg_nfse As Field
Public Property NumCTCBSReg_nfse As Field
Public Property CodigoTiop_nfse As Field
Public Property TipoOperacao_nfse As Field
End Class

#Region "Properties"

''' <summary>
''' These typed accessors do no null check of their own. The s_ properties and IsColumnNull
''' are where null is handled in this class.
''' </summary>
Public Overridable Property Empresa_nfse() As Int16
Get
' GetShort returns an Int16, the same width as the SmallInt parameter declared for this column, so
' a value read here can be written back through the setter without narrowing.
Return MyBase.GetShort(_NotaFiscalServElet.ColumnNames.Empresa_nfse)
End Get
Set(ByVal Value As Int16)
MyBase.SetShort(_NotaFiscalServElet.ColumnNames.Empresa_nfse, Value)
End Set
End Property

Public Overridable Property NumNf_nfse() As Int32
Get
' Int32 matches both the Int parameter of this column and the type that LoadByPrimaryKey and
' Delete take for this key part.
Return MyBase.GetInteger(_NotaFiscalServElet.ColumnNames.NumNf_nfse)
End Get
Set(ByVal Value As Int32)
MyBase.SetInteger(_NotaFiscalServElet.ColumnNames.NumNf_nfse, Value)
End Set
End Property

Public Overridable Property CodVerificacao_nfse() As System.String
Get
' The parameter for this column is VarChar with size 20, the same as CodTributacaoMunicipio_nfse,
' CEIObra_nfse, CodigoART_nfse and MatriculaObraPrefeitura_nfse.
Return MyBase.GetString(_NotaFiscalServElet.ColumnNames.CodVerificacao_nfse)
End Get
Set(ByVal Value As System.String)
MyBase.SetString(_NotaFiscalServElet.ColumnNames.CodVerificacao_nfse, Value)
End Set
End Property

Public Overridable Property NaturezaOperacao_nfse() As System.String
Get
' The parameter is VarChar with size 2. Together with RegimeEspecialTributacao_nfse, this is the
' shortest text column here.
Return MyBase.GetString(_NotaFiscalServElet.ColumnNames.NaturezaOperacao_nfse)
End Get
Set(ByVal Value As System.String)
MyBase.SetString(_NotaFiscalServElet.ColumnNames.NaturezaOperacao_nfse, Value)
End Set
End Property

Public Overridable Property RegimeEspecialTributacao_nfse() As System.String
Get
' Same VarChar size 2 as NaturezaOperacao_nfse. The getter hands back whatever text is stored,
' with no padding or trimming in this class.
Return MyBase.GetString(_NotaFiscalServElet.ColumnNames.RegimeEspecialTributacao_nfse)
End Get
Set(ByVal Value As System.String)
MyBase.SetString(_NotaFiscalServElet.ColumnNames.RegimeEspecialTributacao_nfse, Value)
End Set
End Property

Public Overridable Property OptanteSimplesNacional_nfse() As Byte
Get
' A Byte holds 0 to 255, the same range as the TinyInt parameter, so every value this setter
' accepts fits the column type.
Return MyBase.GetByte(_NotaFiscalServElet.ColumnNames.OptanteSimplesNacional_nfse)
End Get
Set(ByVal Value As Byte)
MyBase.SetByte(_NotaFiscalServElet.ColumnNames.OptanteSimplesNacional_nfse, Value)
End Set
End Property

Public Overridable Property IncetivadorCultural_nfse() As System.Boolean
Get
' Boolean maps to the Bit parameter, so the column holds True, False or null. Null is reachable
' only through SetColumnNull or the text property.
Return MyBase.GetBoolean(_NotaFiscalServElet.ColumnNames.IncetivadorCultural_nfse)
End Get
Set(ByVal Value As System.Boolean)
MyBase.SetBoolean(_NotaFiscalServElet.ColumnNames.IncetivadorCultural_nfse, Value)
End Set
End Property

Public Overridable Property CodTributacaoMunicipio_nfse() As System.String
Get
' Text code with a VarChar size 20 parameter. It is copied only when not null in both AddNew and
' GetInfoData.
Return MyBase.GetString(_NotaFiscalServElet.ColumnNames.CodTributacaoMunicipio_nfse)
End Get
Set(ByVal Value As System.String)
MyBase.SetString(_NotaFiscalServElet.ColumnNames.CodTributacaoMunicipio_nfse, Value)
End Set
End Property

Public Overridable Property NumGuia_nfse() As System.String
Get
' Stored as text, not as a number, even though its name starts with Num. It is the only column
' whose parameter is declared with VarChar size 15.
Return MyBase.GetString(_NotaFiscalServElet.ColumnNames.NumGuia_nfse)
End Get
Set(ByVal Value As System.String)
MyBase.SetString(_NotaFiscalServElet.ColumnNames.NumGuia_nfse, Value)
End Set
End Property

Public Overridable Property DataQuitacaoGuia_nfse() As System.DateTime
Get
' DateTime maps to the DateTime parameter, which carries the time of day as well as the date. A
' value set here keeps both parts.
Return MyBase.GetDateTime(_NotaFiscalServElet.ColumnNames.DataQuitacaoGuia_nfse)
End Get
Set(ByVal Value As System.DateTime)
MyBase.SetDateTime(_NotaFiscalServElet.ColumnNames.DataQuitacaoGuia_nfse, Value)
End Set
End Property

Public Overridable Property EmpresaNfSub_nfse() As Int16
Get
' Same Int16 type as Empresa_nfse. This column is not part of the key, so it plays no role in
' load, delete or the loaded-row search.
Return MyBase.GetShort(_NotaFiscalServElet.ColumnNames.EmpresaNfSub_nfse)
End Get
Set(ByVal Value As Int16)
MyBase.SetShort(_NotaFiscalServElet.ColumnNames.EmpresaNfSub_nfse, Value)
End Set
End Property

Public Overridable Property NumNfSub_nfse() As Int32
Get
' Same Int32 type as NumNf_nfse, but outside the key, so AddNew copies it only when the info does
' not hold null.
Return MyBase.GetInteger(_NotaFiscalServElet.ColumnNames.NumNfSub_nfse)
End Get
Set(ByVal Value As Int32)
MyBase.SetInteger(_NotaFiscalServElet.ColumnNames.NumNfSub_nfse, Value)
End Set
End Property

Public Overridable Property CEIObra_nfse() As System.String
Get
' VarChar size 20 text, read and written as is, with no length check in this class.
Return MyBase.GetString(_NotaFiscalServElet.ColumnNames.CEIObra_nfse)
End Get
Set(ByVal Value As System.String)
MyBase.SetString(_NotaFiscalServElet.ColumnNames.CEIObra_nfse, Value)
End Set
End Property

Public Overridable Property CodigoART_nfse() As System.String
Get
' VarChar size 20 text. Like the other optional columns, it is null-tested before being copied in
' AddNew and GetInfoData.
Return MyBase.GetString(_NotaFiscalServElet.ColumnNames.CodigoART_nfse)
End Get
Set(ByVal Value As System.String)
MyBase.SetString(_NotaFiscalServElet.ColumnNames.CodigoART_nfse, Value)
End Set
End Property

Public Overridable Property MatriculaObraPrefeitura_nfse() As System.String
Get
' VarChar size 20 text, the last of the five columns declared with that length.
Return MyBase.GetString(_NotaFiscalServElet.ColumnNames.MatriculaObraPrefeitura_nfse)
End Get
Set(ByVal Value As System.String)
MyBase.SetString(_NotaFiscalServElet.ColumnNames.MatriculaObraPrefeitura_nfse, Value)
End Set
End Property

Public Overridable Property AmbienteEmissao_nfse() As Byte
Get
' A TinyInt column that AddNew and GetInfoData copy with no null test. If it is null, GetInfoData
' reads it through this getter anyway.
Return MyBase.GetByte(_NotaFiscalServElet.ColumnNames.AmbienteEmissao_nfse)
End Get
Set(ByVal Value As Byte)
MyBase.SetByte(_NotaFiscalServElet.ColumnNames.AmbienteEmissao_nfse, Value)
End Set
End Property

Public Overridable Property ChaveNFSe_nfse() As System.String
Get
' VarChar size 50, the longest of the sized text columns.
Return MyBase.GetString(_NotaFiscalServElet.ColumnNames.ChaveNFSe_nfse)
End Get
Set(ByVal Value As System.String)
MyBase.SetString(_NotaFiscalServElet.ColumnNames.ChaveNFSe_nfse, Value)
End Set
End Property

Public Overridable Property ArquivoXML_nfse() As System.String
Get
' The whole XML travels as one string in both directions, backed by the Text parameter sized
' Int32.MaxValue.
Return MyBase.GetString(_NotaFiscalServElet.ColumnNames.ArquivoXML_nfse)
End Get
Set(ByVal Value As System.String)
MyBase.SetString(_NotaFiscalServElet.ColumnNames.ArquivoXML_nfse, Value)
End Set
End Property

Public Overridable Property STCBS_nfse() As System.String
Get
' VarChar size 3, the same size as STCBSReg_nfse.
Return MyBase.GetString(_NotaFiscalServElet.ColumnNames.STCBS_nfse)
End Get
Set(ByVal Value As System.String)
MyBase.SetString(_NotaFiscalServElet.ColumnNames.STCBS_nfse, Value)
End Set
End Property

Public Overridable Property NumSTCBS_nfse() As Int32
Get
' Int32 over an Int parameter, like the other three Num columns of this group.
Return MyBase.GetInteger(_NotaFiscalServElet.ColumnNames.NumSTCBS_nfse)
End Get
Set(ByVal Value As Int32)
MyBase.SetInteger(_NotaFiscalServElet.ColumnNames.NumSTCBS_nfse, Value)
End Set
End Property

Public Overridable Property ClassTribCBS_nfse() As System.String
Get
' VarChar size 6, the same size as ClassTribCBSReg_nfse and CodigoTiop_nfse.
Return MyBase.GetString(_NotaFiscalServElet.ColumnNames.ClassTribCBS_nfse)
End Get
Set(ByVal Value As System.String)
MyBase.SetString(_NotaFiscalServElet.ColumnNames.ClassTribCBS_nfse, Value)
End Set
End Property

Public Overridable Property NumCTCBS_nfse() As Int32
Get
' Int32 over an Int parameter. A null column is skipped by GetInfoData instead of being read
' through this getter.
Return MyBase.GetInteger(_NotaFiscalServElet.ColumnNames.NumCTCBS_nfse)
End Get
Set(ByVal Value As Int32)
MyBase.SetInteger(_NotaFiscalServElet.ColumnNames.NumCTCBS_nfse, Value)
End Set
End Property

Public Overridable Property STCBSReg_nfse() As System.String
Get
' VarChar size 3, the same size as STCBS_nfse.
Return MyBase.GetString(_NotaFiscalServElet.ColumnNames.STCBSReg_nfse)
End Get
Set(ByVal Value As System.String)
MyBase.SetString(_NotaFiscalServElet.ColumnNames.STCBSReg_nfse, Value)
End Set
End Property

Public Overridable Property NumSTCBSReg_nfse() As Int32
Get
' Int32 over an Int parameter, copied only when not null.
Return MyBase.GetInteger(_NotaFiscalServElet.ColumnNames.NumSTCBSReg_nfse)
End Get
Set(ByVal Value As Int32)
MyBase.SetInteger(_NotaFiscalServElet.ColumnNames.NumSTCBSReg_nfse, Value)
End Set
End Property

Public Overridable Property ClassTribCBSReg_nfse() As System.String
Get
' VarChar size 6, the same size as ClassTribCBS_nfse.
Return MyBase.GetString(_NotaFiscalServElet.ColumnNames.ClassTribCBSReg_nfse)
End Get
Set(ByVal Value As System.String)
MyBase.SetString(_NotaFiscalServElet.ColumnNames.ClassTribCBSReg_nfse, Value)
End Set
End Property

Public Overridable Property NumCTCBSReg_nfse() As Int32
Get
' Int32 over an Int parameter. It is the last numeric column before CodigoTiop_nfse and
' TipoOperacao_nfse.
Return MyBase.GetInteger(_NotaFiscalServElet.ColumnNames.NumCTCBSReg_nfse)
End Get
Set(ByVal Value As Int32)
MyBase.SetInteger(_NotaFiscalServElet.ColumnNames.NumCTCBSReg_nfse, Value)
End Set
End Property

Public Overridable Property CodigoTiop_nfse() As System.String
Get
' VarChar size 6 text.
Return MyBase.GetString(_NotaFiscalServElet.ColumnNames.CodigoTiop_nfse)
End Get
Set(ByVal Value As System.String)
MyBase.SetString(_NotaFiscalServElet.ColumnNames.CodigoTiop_nfse, Value)
End Set
End Property

Public Overridable Property TipoOperacao_nfse() As Byte
Get
' Byte over a TinyInt parameter, range 0 to 255. Unlike AmbienteEmissao_nfse, it is null-tested in
' AddNew and GetInfoData.
Return MyBase.GetByte(_NotaFiscalServElet.ColumnNames.TipoOperacao_nfse)
End Get
Set(ByVal Value As Byte)
MyBase.SetByte(_NotaFiscalServElet.ColumnNames.TipoOperacao_nfse, Value)
End Set
End Property


#End Region

#Region "String Properties"

''' <summary>
''' Text view of each column. Reading a null column gives an empty string, and writing an
''' empty string sets the column to null. Any other text goes through the base conversion
''' for the column's type and then into the typed property.
''' </summary>
Public Overridable Property s_Empresa_nfse() As String
Get
' The null test comes first, so the conversion below never runs on a null column.
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.Empresa_nfse) Then
	Return String.Empty
Else
	' GetShortAsString turns the stored Int16 into text, and it is reached only for a non-null
	' value.
	Return MyBase.GetShortAsString(_NotaFiscalServElet.ColumnNames.Empresa_nfse)
End If
End Get
Set(ByVal Value As String)
' VB string equality treats Nothing as equal to String.Empty, so both Nothing and
' "" clear the column instead of being stored.
If String.Empty = value Then
	' After this, a read of s_Empresa_nfse returns String.Empty and IsColumnNull reports the key
	' column as null.
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.Empresa_nfse)
Else
	' Example: the Value "12" goes through SetShortAsString, and its result is assigned through
	' the Empresa_nfse property, so the typed setter is what writes the row.
	Me.Empresa_nfse = MyBase.SetShortAsString(_NotaFiscalServElet.ColumnNames.Empresa_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_NumNf_nfse() As String
Get
' Null reads back as String.Empty, so through this property a null number looks the same as a
' cleared one.
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.NumNf_nfse) Then
	Return String.Empty
Else
	' GetIntegerAsString renders the Int32 as text only when the column holds a value.
	Return MyBase.GetIntegerAsString(_NotaFiscalServElet.ColumnNames.NumNf_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.NumNf_nfse)
Else
	' Once SetIntegerAsString has converted the text, the Int32 typed setter does the write.
	Me.NumNf_nfse = MyBase.SetIntegerAsString(_NotaFiscalServElet.ColumnNames.NumNf_nfse, Value)
End If
End Set
End Property

''' <summary>
''' For text columns this means an empty string is stored as null, never as "", and reads
''' back as "".
''' </summary>
Public Overridable Property s_CodVerificacao_nfse() As String
Get
' A non-null text column is read back through GetStringAsString.
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.CodVerificacao_nfse) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(_NotaFiscalServElet.ColumnNames.CodVerificacao_nfse)
End If
End Get
Set(ByVal Value As String)
' A single space is not equal to String.Empty under binary comparison, so " " is stored as text
' rather than cleared.
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.CodVerificacao_nfse)
Else
	' For a text column, the value still passes through SetStringAsString before the typed setter
	' stores it.
	Me.CodVerificacao_nfse = MyBase.SetStringAsString(_NotaFiscalServElet.ColumnNames.CodVerificacao_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_NaturezaOperacao_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.NaturezaOperacao_nfse) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(_NotaFiscalServElet.ColumnNames.NaturezaOperacao_nfse)
End If
End Get
Set(ByVal Value As String)
' Only the exact empty string, or Nothing, clears the column. Text of any other length takes the
' else branch.
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.NaturezaOperacao_nfse)
Else
	' Text longer than the size 2 declared for the parameter still reaches the typed setter,
	' because nothing in this setter checks its length.
	Me.NaturezaOperacao_nfse = MyBase.SetStringAsString(_NotaFiscalServElet.ColumnNames.NaturezaOperacao_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_RegimeEspecialTributacao_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.RegimeEspecialTributacao_nfse) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(_NotaFiscalServElet.ColumnNames.RegimeEspecialTributacao_nfse)
End If
End Get
Set(ByVal Value As String)
' The same empty-means-null rule applies, so a cleared value and a never-set value both read back
' as String.Empty.
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.RegimeEspecialTributacao_nfse)
Else
	' Nothing in this setter shortens or checks the text before it reaches the size 2 column.
	Me.RegimeEspecialTributacao_nfse = MyBase.SetStringAsString(_NotaFiscalServElet.ColumnNames.RegimeEspecialTributacao_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_OptanteSimplesNacional_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.OptanteSimplesNacional_nfse) Then
	Return String.Empty
Else
	' GetByteAsString renders the 0 to 255 value as text.
	Return MyBase.GetByteAsString(_NotaFiscalServElet.ColumnNames.OptanteSimplesNacional_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.OptanteSimplesNacional_nfse)
Else
	' Example: "1" is converted by SetByteAsString, and the Byte it returns is written through
	' OptanteSimplesNacional_nfse.
	Me.OptanteSimplesNacional_nfse = MyBase.SetByteAsString(_NotaFiscalServElet.ColumnNames.OptanteSimplesNacional_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_IncetivadorCultural_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.IncetivadorCultural_nfse) Then
	Return String.Empty
Else
	' The text form of the Bit value comes from GetBooleanAsString, not from this property.
	Return MyBase.GetBooleanAsString(_NotaFiscalServElet.ColumnNames.IncetivadorCultural_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.IncetivadorCultural_nfse)
Else
	' Only the empty case is decided here. How any other text maps to True or False is left to
	' SetBooleanAsString.
	Me.IncetivadorCultural_nfse = MyBase.SetBooleanAsString(_NotaFiscalServElet.ColumnNames.IncetivadorCultural_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_CodTributacaoMunicipio_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.CodTributacaoMunicipio_nfse) Then
	Return String.Empty
Else
	' Read as text from a VarChar size 20 column.
	Return MyBase.GetStringAsString(_NotaFiscalServElet.ColumnNames.CodTributacaoMunicipio_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.CodTributacaoMunicipio_nfse)
Else
	' Any non-empty text, including digits, is stored as text through SetStringAsString.
	Me.CodTributacaoMunicipio_nfse = MyBase.SetStringAsString(_NotaFiscalServElet.ColumnNames.CodTributacaoMunicipio_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_NumGuia_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.NumGuia_nfse) Then
	Return String.Empty
Else
	' Although its name starts with Num, this column uses the String conversions, not the Integer
	' ones.
	Return MyBase.GetStringAsString(_NotaFiscalServElet.ColumnNames.NumGuia_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.NumGuia_nfse)
Else
	' SetStringAsString is used here, so the value stays text all the way to the VarChar size 15
	' column.
	Me.NumGuia_nfse = MyBase.SetStringAsString(_NotaFiscalServElet.ColumnNames.NumGuia_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_DataQuitacaoGuia_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.DataQuitacaoGuia_nfse) Then
	Return String.Empty
Else
	' GetDateTimeAsString produces the text form. Its format comes from the base, not from this
	' property.
	Return MyBase.GetDateTimeAsString(_NotaFiscalServElet.ColumnNames.DataQuitacaoGuia_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	' The empty check runs before any parsing, so "" never reaches the date conversion and simply
	' clears the column.
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.DataQuitacaoGuia_nfse)
Else
	' Example: a date string goes through SetDateTimeAsString, and the DateTime it returns is
	' written by the DataQuitacaoGuia_nfse property.
	Me.DataQuitacaoGuia_nfse = MyBase.SetDateTimeAsString(_NotaFiscalServElet.ColumnNames.DataQuitacaoGuia_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_EmpresaNfSub_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.EmpresaNfSub_nfse) Then
	Return String.Empty
Else
	' Uses the Short conversions, as Empresa_nfse does, because both columns are Int16.
	Return MyBase.GetShortAsString(_NotaFiscalServElet.ColumnNames.EmpresaNfSub_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.EmpresaNfSub_nfse)
Else
	' The converted Int16 is written through EmpresaNfSub_nfse, so it lands in the current row
	' only.
	Me.EmpresaNfSub_nfse = MyBase.SetShortAsString(_NotaFiscalServElet.ColumnNames.EmpresaNfSub_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_NumNfSub_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.NumNfSub_nfse) Then
	Return String.Empty
Else
	' Uses the Integer conversions, as NumNf_nfse does.
	Return MyBase.GetIntegerAsString(_NotaFiscalServElet.ColumnNames.NumNfSub_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.NumNfSub_nfse)
Else
	' The converted Int32 is written through NumNfSub_nfse.
	Me.NumNfSub_nfse = MyBase.SetIntegerAsString(_NotaFiscalServElet.ColumnNames.NumNfSub_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_CEIObra_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.CEIObra_nfse) Then
	Return String.Empty
Else
	' A non-null value comes back as stored, through GetStringAsString.
	Return MyBase.GetStringAsString(_NotaFiscalServElet.ColumnNames.CEIObra_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.CEIObra_nfse)
Else
	' Text is stored through SetStringAsString, with no length check against the declared size 20.
	Me.CEIObra_nfse = MyBase.SetStringAsString(_NotaFiscalServElet.ColumnNames.CEIObra_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_CodigoART_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.CodigoART_nfse) Then
	Return String.Empty
Else
	' Same text path as the other VarChar size 20 columns.
	Return MyBase.GetStringAsString(_NotaFiscalServElet.ColumnNames.CodigoART_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.CodigoART_nfse)
Else
	Me.CodigoART_nfse = MyBase.SetStringAsString(_NotaFiscalServElet.ColumnNames.CodigoART_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_MatriculaObraPrefeitura_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.MatriculaObraPrefeitura_nfse) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(_NotaFiscalServElet.ColumnNames.MatriculaObraPrefeitura_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.MatriculaObraPrefeitura_nfse)
Else
	' Empty clears the column, and any other text goes through SetStringAsString into the typed
	' property.
	Me.MatriculaObraPrefeitura_nfse = MyBase.SetStringAsString(_NotaFiscalServElet.ColumnNames.MatriculaObraPrefeitura_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_AmbienteEmissao_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.AmbienteEmissao_nfse) Then
	Return String.Empty
Else
	' The text property can leave this column null, even though AddNew writes it without a null
	' test and GetInfoData reads it the same way.
	Return MyBase.GetByteAsString(_NotaFiscalServElet.ColumnNames.AmbienteEmissao_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.AmbienteEmissao_nfse)
Else
	' Byte conversion, as for TipoOperacao_nfse and OptanteSimplesNacional_nfse.
	Me.AmbienteEmissao_nfse = MyBase.SetByteAsString(_NotaFiscalServElet.ColumnNames.AmbienteEmissao_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_ChaveNFSe_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.ChaveNFSe_nfse) Then
	Return String.Empty
Else
	' Read as text from a VarChar size 50 column.
	Return MyBase.GetStringAsString(_NotaFiscalServElet.ColumnNames.ChaveNFSe_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.ChaveNFSe_nfse)
Else
	Me.ChaveNFSe_nfse = MyBase.SetStringAsString(_NotaFiscalServElet.ColumnNames.ChaveNFSe_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_ArquivoXML_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.ArquivoXML_nfse) Then
	Return String.Empty
Else
	' The whole XML comes back as one string.
	Return MyBase.GetStringAsString(_NotaFiscalServElet.ColumnNames.ArquivoXML_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.ArquivoXML_nfse)
Else
	' There is no size check here. The parameter for this column is declared Text with
	' Int32.MaxValue.
	Me.ArquivoXML_nfse = MyBase.SetStringAsString(_NotaFiscalServElet.ColumnNames.ArquivoXML_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_STCBS_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.STCBS_nfse) Then
	Return String.Empty
Else
	' Read as text from a VarChar size 3 column.
	Return MyBase.GetStringAsString(_NotaFiscalServElet.ColumnNames.STCBS_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.STCBS_nfse)
Else
	Me.STCBS_nfse = MyBase.SetStringAsString(_NotaFiscalServElet.ColumnNames.STCBS_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_NumSTCBS_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.NumSTCBS_nfse) Then
	Return String.Empty
Else
	' The Int32 text form comes from GetIntegerAsString.
	Return MyBase.GetIntegerAsString(_NotaFiscalServElet.ColumnNames.NumSTCBS_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.NumSTCBS_nfse)
Else
	' Converted with SetIntegerAsString, then written through the Int32 property.
	Me.NumSTCBS_nfse = MyBase.SetIntegerAsString(_NotaFiscalServElet.ColumnNames.NumSTCBS_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_ClassTribCBS_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.ClassTribCBS_nfse) Then
	Return String.Empty
Else
	' Read as text from a VarChar size 6 column.
	Return MyBase.GetStringAsString(_NotaFiscalServElet.ColumnNames.ClassTribCBS_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.ClassTribCBS_nfse)
Else
	Me.ClassTribCBS_nfse = MyBase.SetStringAsString(_NotaFiscalServElet.ColumnNames.ClassTribCBS_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_NumCTCBS_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.NumCTCBS_nfse) Then
	Return String.Empty
Else
	' Null gives String.Empty, and otherwise the Int32 is rendered as text.
	Return MyBase.GetIntegerAsString(_NotaFiscalServElet.ColumnNames.NumCTCBS_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.NumCTCBS_nfse)
Else
	' Integer conversion, then the typed setter writes the value.
	Me.NumCTCBS_nfse = MyBase.SetIntegerAsString(_NotaFiscalServElet.ColumnNames.NumCTCBS_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_STCBSReg_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.STCBSReg_nfse) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(_NotaFiscalServElet.ColumnNames.STCBSReg_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.STCBSReg_nfse)
Else
	' Text path for the VarChar size 3 column.
	Me.STCBSReg_nfse = MyBase.SetStringAsString(_NotaFiscalServElet.ColumnNames.STCBSReg_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_NumSTCBSReg_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.NumSTCBSReg_nfse) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(_NotaFiscalServElet.ColumnNames.NumSTCBSReg_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.NumSTCBSReg_nfse)
Else
	' Integer conversion, then the typed setter writes the value.
	Me.NumSTCBSReg_nfse = MyBase.SetIntegerAsString(_NotaFiscalServElet.ColumnNames.NumSTCBSReg_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_ClassTribCBSReg_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.ClassTribCBSReg_nfse) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(_NotaFiscalServElet.ColumnNames.ClassTribCBSReg_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.ClassTribCBSReg_nfse)
Else
	' Text path for the VarChar size 6 column.
	Me.ClassTribCBSReg_nfse = MyBase.SetStringAsString(_NotaFiscalServElet.ColumnNames.ClassTribCBSReg_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_NumCTCBSReg_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.NumCTCBSReg_nfse) Then
	Return String.Empty
Else
	Return MyBase.GetIntegerAsString(_NotaFiscalServElet.ColumnNames.NumCTCBSReg_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.NumCTCBSReg_nfse)
Else
	' Integer conversion, then the typed setter writes the value.
	Me.NumCTCBSReg_nfse = MyBase.SetIntegerAsString(_NotaFiscalServElet.ColumnNames.NumCTCBSReg_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_CodigoTiop_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.CodigoTiop_nfse) Then
	Return String.Empty
Else
	Return MyBase.GetStringAsString(_NotaFiscalServElet.ColumnNames.CodigoTiop_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.CodigoTiop_nfse)
Else
	' Text path for the VarChar size 6 column.
	Me.CodigoTiop_nfse = MyBase.SetStringAsString(_NotaFiscalServElet.ColumnNames.CodigoTiop_nfse, Value)
End If
End Set
End Property

Public Overridable Property s_TipoOperacao_nfse() As String
Get
If Me.IsColumnNull(_NotaFiscalServElet.ColumnNames.TipoOperacao_nfse) Then
	Return String.Empty
Else
	' GetByteAsString renders the stored 0 to 255 value as text.
	Return MyBase.GetByteAsString(_NotaFiscalServElet.ColumnNames.TipoOperacao_nfse)
End If
End Get
Set(ByVal Value As String)
If String.Empty = value Then
	Me.SetColumnNull(_NotaFiscalServElet.ColumnNames.TipoOperacao_nfse)
Else
	' Converted with SetByteAsString and written through TipoOperacao_nfse. This is the last
	' column in every list of this class.
	Me.TipoOperacao_nfse = MyBase.SetByteAsString(_NotaFiscalServElet.ColumnNames.TipoOperacao_nfse, Value)
End If
End Set
End Property


#End Region

#Region "Where Clause Class"
''' <summary>
''' Registers WhereParameter objects on the owning entity's Query and writes no SQL itself. Its
''' properties cache one condition per column, while TearOff adds a new condition on every read.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class WhereClause

''' <summary>
''' Only the entity's Query and QuerySource are used, so the parameter is typed as BusinessEntity.
''' </summary>
Public Sub New(ByVal entity As BusinessEntity)
Me._entity = entity
End Sub

Public ReadOnly Property TearOff As TearOffWhereParameter
Get
	If _tearOff Is Nothing Then
		' One TearOffWhereParameter per clause, created on first use. It holds only a back
		' reference to this clause.
		_tearOff = New TearOffWhereParameter(Me)
	End If

	Return _tearOff
End Get
End Property

#Region "TearOff's"
''' <summary>
''' Every read of a property here builds and registers a new condition. Reading TearOff.Empresa_nfse
''' twice therefore adds two Equal conditions on Empresa_nfse to the Query.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TearOffWhereParameter

Public Sub New(ByVal clause As WhereClause)
	' The back reference reaches the clause's private _entity, which a nested class is allowed to
	' read from the class that contains it.
	Me._clause = clause
End Sub

Public ReadOnly Property Empresa_nfse() As WhereParameter
	Get
		' Each condition starts from the column constant, the matching @ parameter and the Equal
		' operand.
		Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_nfse, Parameters.Empresa_nfse, WhereParameter.Operand.Equal)
		' Registration passes QuerySource, the table name set in the entity's constructor,
		' together with the condition.
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		' The returned object is the one already registered, so values set on it afterwards are
		' seen by the Query.
		Return where
	End Get
End Property

Public ReadOnly Property NumNf_nfse() As WhereParameter
	Get
		' Binds through the Int parameter of the second key part.
		Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNf_nfse, Parameters.NumNf_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property CodVerificacao_nfse() As WhereParameter
	Get
		' Equal condition over a VarChar size 20 parameter.
		Dim where As WhereParameter = New WhereParameter(ColumnNames.CodVerificacao_nfse, Parameters.CodVerificacao_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property NaturezaOperacao_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.NaturezaOperacao_nfse, Parameters.NaturezaOperacao_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property RegimeEspecialTributacao_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.RegimeEspecialTributacao_nfse, Parameters.RegimeEspecialTributacao_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property OptanteSimplesNacional_nfse() As WhereParameter
	Get
		' Compares against a TinyInt parameter.
		Dim where As WhereParameter = New WhereParameter(ColumnNames.OptanteSimplesNacional_nfse, Parameters.OptanteSimplesNacional_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property IncetivadorCultural_nfse() As WhereParameter
	Get
		' Compares against a Bit parameter.
		Dim where As WhereParameter = New WhereParameter(ColumnNames.IncetivadorCultural_nfse, Parameters.IncetivadorCultural_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property CodTributacaoMunicipio_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTributacaoMunicipio_nfse, Parameters.CodTributacaoMunicipio_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property NumGuia_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.NumGuia_nfse, Parameters.NumGuia_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property DataQuitacaoGuia_nfse() As WhereParameter
	Get
		' An Equal condition on a DateTime matches only rows with exactly the same stored value,
		' time of day included.
		Dim where As WhereParameter = New WhereParameter(ColumnNames.DataQuitacaoGuia_nfse, Parameters.DataQuitacaoGuia_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property EmpresaNfSub_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaNfSub_nfse, Parameters.EmpresaNfSub_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property NumNfSub_nfse() As WhereParameter
	Get
		' Same construction as the key conditions, but on the Int parameter of a non-key column.
		Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNfSub_nfse, Parameters.NumNfSub_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property CEIObra_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.CEIObra_nfse, Parameters.CEIObra_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property CodigoART_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoART_nfse, Parameters.CodigoART_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property MatriculaObraPrefeitura_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.MatriculaObraPrefeitura_nfse, Parameters.MatriculaObraPrefeitura_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property AmbienteEmissao_nfse() As WhereParameter
	Get
		' Equal condition over the TinyInt parameter of AmbienteEmissao_nfse.
		Dim where As WhereParameter = New WhereParameter(ColumnNames.AmbienteEmissao_nfse, Parameters.AmbienteEmissao_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property ChaveNFSe_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.ChaveNFSe_nfse, Parameters.ChaveNFSe_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property ArquivoXML_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.ArquivoXML_nfse, Parameters.ArquivoXML_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property STCBS_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.STCBS_nfse, Parameters.STCBS_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property NumSTCBS_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSTCBS_nfse, Parameters.NumSTCBS_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property ClassTribCBS_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.ClassTribCBS_nfse, Parameters.ClassTribCBS_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property NumCTCBS_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCTCBS_nfse, Parameters.NumCTCBS_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property STCBSReg_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.STCBSReg_nfse, Parameters.STCBSReg_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property NumSTCBSReg_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSTCBSReg_nfse, Parameters.NumSTCBSReg_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property ClassTribCBSReg_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.ClassTribCBSReg_nfse, Parameters.ClassTribCBSReg_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property NumCTCBSReg_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCTCBSReg_nfse, Parameters.NumCTCBSReg_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property CodigoTiop_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoTiop_nfse, Parameters.CodigoTiop_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property

Public ReadOnly Property TipoOperacao_nfse() As WhereParameter
	Get
		Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoOperacao_nfse, Parameters.TipoOperacao_nfse, WhereParameter.Operand.Equal)
		Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
		Return where
	End Get
End Property


''' <summary>
''' Set once in the constructor and never replaced.
''' </summary>
Private _clause as WhereClause
End Class
#End Region

''' <summary>
''' The first read registers one condition through TearOff, and later reads return that
''' same condition. Repeated reads of Where.Empresa_nfse therefore never add a
''' duplicate.
''' </summary>
Public ReadOnly Property Empresa_nfse() As WhereParameter
Get
	If _Empresa_nfse_W Is Nothing Then
		_Empresa_nfse_W = TearOff.Empresa_nfse
	End If
	Return _Empresa_nfse_W
End Get
End Property

Public ReadOnly Property NumNf_nfse() As WhereParameter
Get
	' Cached in its own field, so filtering on both key parts registers one condition for each.
	If _NumNf_nfse_W Is Nothing Then
		_NumNf_nfse_W = TearOff.NumNf_nfse
	End If
	Return _NumNf_nfse_W
End Get
End Property

Public ReadOnly Property CodVerificacao_nfse() As WhereParameter
Get
	If _CodVerificacao_nfse_W Is Nothing Then
		' After WhereClauseReset clears _CodVerificacao_nfse_W, the next read here registers a
		' fresh condition on the Query.
		_CodVerificacao_nfse_W = TearOff.CodVerificacao_nfse
	End If
	Return _CodVerificacao_nfse_W
End Get
End Property

Public ReadOnly Property NaturezaOperacao_nfse() As WhereParameter
Get
	If _NaturezaOperacao_nfse_W Is Nothing Then
		_NaturezaOperacao_nfse_W = TearOff.NaturezaOperacao_nfse
	End If
	Return _NaturezaOperacao_nfse_W
End Get
End Property

Public ReadOnly Property RegimeEspecialTributacao_nfse() As WhereParameter
Get
	If _RegimeEspecialTributacao_nfse_W Is Nothing Then
		_RegimeEspecialTributacao_nfse_W = TearOff.RegimeEspecialTributacao_nfse
	End If
	Return _RegimeEspecialTributacao_nfse_W
End Get
End Property

Public ReadOnly Property OptanteSimplesNacional_nfse() As WhereParameter
Get
	If _OptanteSimplesNacional_nfse_W Is Nothing Then
		_OptanteSimplesNacional_nfse_W = TearOff.OptanteSimplesNacional_nfse
	End If
	Return _OptanteSimplesNacional_nfse_W
End Get
End Property

Public ReadOnly Property IncetivadorCultural_nfse() As WhereParameter
Get
	If _IncetivadorCultural_nfse_W Is Nothing Then
		_IncetivadorCultural_nfse_W = TearOff.IncetivadorCultural_nfse
	End If
	Return _IncetivadorCultural_nfse_W
End Get
End Property

Public ReadOnly Property CodTributacaoMunicipio_nfse() As WhereParameter
Get
	If _CodTributacaoMunicipio_nfse_W Is Nothing Then
		_CodTributacaoMunicipio_nfse_W = TearOff.CodTributacaoMunicipio_nfse
	End If
	Return _CodTributacaoMunicipio_nfse_W
End Get
End Property

Public ReadOnly Property NumGuia_nfse() As WhereParameter
Get
	If _NumGuia_nfse_W Is Nothing Then
		_NumGuia_nfse_W = TearOff.NumGuia_nfse
	End If
	Return _NumGuia_nfse_W
End Get
End Property

Public ReadOnly Property DataQuitacaoGuia_nfse() As WhereParameter
Get
	If _DataQuitacaoGuia_nfse_W Is Nothing Then
		' This property yields only one Equal condition on the date. A second condition on the
		' same column has to come from TearOff.
		_DataQuitacaoGuia_nfse_W = TearOff.DataQuitacaoGuia_nfse
	End If
	Return _DataQuitacaoGuia_nfse_W
End Get
End Property

Public ReadOnly Property EmpresaNfSub_nfse() As WhereParameter
Get
	If _EmpresaNfSub_nfse_W Is Nothing Then
		_EmpresaNfSub_nfse_W = TearOff.EmpresaNfSub_nfse
	End If
	Return _EmpresaNfSub_nfse_W
End Get
End Property

Public ReadOnly Property NumNfSub_nfse() As WhereParameter
Get
	If _NumNfSub_nfse_W Is Nothing Then
		_NumNfSub_nfse_W = TearOff.NumNfSub_nfse
	End If
	Return _NumNfSub_nfse_W
End Get
End Property

Public ReadOnly Property CEIObra_nfse() As WhereParameter
Get
	If _CEIObra_nfse_W Is Nothing Then
		_CEIObra_nfse_W = TearOff.CEIObra_nfse
	End If
	Return _CEIObra_nfse_W
End Get
End Property

Public ReadOnly Property CodigoART_nfse() As WhereParameter
Get
	If _CodigoART_nfse_W Is Nothing Then
		_CodigoART_nfse_W = TearOff.CodigoART_nfse
	End If
	Return _CodigoART_nfse_W
End Get
End Property

Public ReadOnly Property MatriculaObraPrefeitura_nfse() As WhereParameter
Get
	If _MatriculaObraPrefeitura_nfse_W Is Nothing Then
		_MatriculaObraPrefeitura_nfse_W = TearOff.MatriculaObraPrefeitura_nfse
	End If
	Return _MatriculaObraPrefeitura_nfse_W
End Get
End Property

Public ReadOnly Property AmbienteEmissao_nfse() As WhereParameter
Get
	If _AmbienteEmissao_nfse_W Is Nothing Then
		_AmbienteEmissao_nfse_W = TearOff.AmbienteEmissao_nfse
	End If
	Return _AmbienteEmissao_nfse_W
End Get
End Property

Public ReadOnly Property ChaveNFSe_nfse() As WhereParameter
Get
	If _ChaveNFSe_nfse_W Is Nothing Then
		' The first read adds the condition, and later reads return that same object until a
		' reset.
		_ChaveNFSe_nfse_W = TearOff.ChaveNFSe_nfse
	End If
	Return _ChaveNFSe_nfse_W
End Get
End Property

Public ReadOnly Property ArquivoXML_nfse() As WhereParameter
Get
	If _ArquivoXML_nfse_W Is Nothing Then
		_ArquivoXML_nfse_W = TearOff.ArquivoXML_nfse
	End If
	Return _ArquivoXML_nfse_W
End Get
End Property

Public ReadOnly Property STCBS_nfse() As WhereParameter
Get
	If _STCBS_nfse_W Is Nothing Then
		_STCBS_nfse_W = TearOff.STCBS_nfse
	End If
	Return _STCBS_nfse_W
End Get
End Property

Public ReadOnly Property NumSTCBS_nfse() As WhereParameter
Get
	If _NumSTCBS_nfse_W Is Nothing Then
		_NumSTCBS_nfse_W = TearOff.NumSTCBS_nfse
	End If
	Return _NumSTCBS_nfse_W
End Get
End Property

Public ReadOnly Property ClassTribCBS_nfse() As WhereParameter
Get
	If _ClassTribCBS_nfse_W Is Nothing Then
		_ClassTribCBS_nfse_W = TearOff.ClassTribCBS_nfse
	End If
	Return _ClassTribCBS_nfse_W
End Get
End Property

Public ReadOnly Property NumCTCBS_nfse() As WhereParameter
Get
	If _NumCTCBS_nfse_W Is Nothing Then
		_NumCTCBS_nfse_W = TearOff.NumCTCBS_nfse
	End If
	Return _NumCTCBS_nfse_W
End Get
End Property

Public ReadOnly Property STCBSReg_nfse() As WhereParameter
Get
	If _STCBSReg_nfse_W Is Nothing Then
		_STCBSReg_nfse_W = TearOff.STCBSReg_nfse
	End If
	Return _STCBSReg_nfse_W
End Get
End Property

Public ReadOnly Property NumSTCBSReg_nfse() As WhereParameter
Get
	If _NumSTCBSReg_nfse_W Is Nothing Then
		_NumSTCBSReg_nfse_W = TearOff.NumSTCBSReg_nfse
	End If
	Return _NumSTCBSReg_nfse_W
End Get
End Property

Public ReadOnly Property ClassTribCBSReg_nfse() As WhereParameter
Get
	If _ClassTribCBSReg_nfse_W Is Nothing Then
		_ClassTribCBSReg_nfse_W = TearOff.ClassTribCBSReg_nfse
	End If
	Return _ClassTribCBSReg_nfse_W
End Get
End Property

Public ReadOnly Property NumCTCBSReg_nfse() As WhereParameter
Get
	If _NumCTCBSReg_nfse_W Is Nothing Then
		_NumCTCBSReg_nfse_W = TearOff.NumCTCBSReg_nfse
	End If
	Return _NumCTCBSReg_nfse_W
End Get
End Property

Public ReadOnly Property CodigoTiop_nfse() As WhereParameter
Get
	If _CodigoTiop_nfse_W Is Nothing Then
		_CodigoTiop_nfse_W = TearOff.CodigoTiop_nfse
	End If
	Return _CodigoTiop_nfse_W
End Get
End Property

Public ReadOnly Property TipoOperacao_nfse() As WhereParameter
Get
	If _TipoOperacao_nfse_W Is Nothing Then
		_TipoOperacao_nfse_W = TearOff.TipoOperacao_nfse
	End If
	Return _TipoOperacao_nfse_W
End Get
End Property

''' <summary>
''' Nothing means no condition has been cached for that column since the clause was created or last
''' reset.
''' </summary>
Private _Empresa_nfse_W As WhereParameter = Nothing
Private _NumNf_nfse_W As WhereParameter = Nothing
Private _CodVerificacao_nfse_W As WhereParameter = Nothing
Private _NaturezaOperacao_nfse_W As WhereParameter = Nothing
Private _RegimeEspecialTributacao_nfse_W As WhereParameter = Nothing
Private _OptanteSimplesNacional_nfse_W As WhereParameter = Nothing
Private _IncetivadorCultural_nfse_W As WhereParameter = Nothing
Private _CodTributacaoMunicipio_nfse_W As WhereParameter = Nothing
Private _NumGuia_nfse_W As WhereParameter = Nothing
Private _DataQuitacaoGuia_nfse_W As WhereParameter = Nothing
Private _EmpresaNfSub_nfse_W As WhereParameter = Nothing
Private _NumNfSub_nfse_W As WhereParameter = Nothing
Private _CEIObra_nfse_W As WhereParameter = Nothing
Private _CodigoART_nfse_W As WhereParameter = Nothing
Private _MatriculaObraPrefeitura_nfse_W As WhereParameter = Nothing
Private _AmbienteEmissao_nfse_W As WhereParameter = Nothing
Private _ChaveNFSe_nfse_W As WhereParameter = Nothing
Private _ArquivoXML_nfse_W As WhereParameter = Nothing
Private _STCBS_nfse_W As WhereParameter = Nothing
Private _NumSTCBS_nfse_W As WhereParameter = Nothing
Private _ClassTribCBS_nfse_W As WhereParameter = Nothing
Private _NumCTCBS_nfse_W As WhereParameter = Nothing
Private _STCBSReg_nfse_W As WhereParameter = Nothing
Private _NumSTCBSReg_nfse_W As WhereParameter = Nothing
Private _ClassTribCBSReg_nfse_W As WhereParameter = Nothing
Private _NumCTCBSReg_nfse_W As WhereParameter = Nothing
Private _CodigoTiop_nfse_W As WhereParameter = Nothing
Private _TipoOperacao_nfse_W As WhereParameter = Nothing

''' <summary>
''' The cached conditions are cleared and the Query's where parameters are flushed
''' together. Clearing only the cache would leave the old conditions in the query.
''' Flushing only would leave the cache handing out conditions the query no longer
''' holds.
''' </summary>
Public Sub WhereClauseReset()

' Each cache field is cleared, so the next property read goes back through TearOff and registers
' anew.
_Empresa_nfse_W = Nothing
_NumNf_nfse_W = Nothing
_CodVerificacao_nfse_W = Nothing
_NaturezaOperacao_nfse_W = Nothing
_RegimeEspecialTributacao_nfse_W = Nothing
_OptanteSimplesNacional_nfse_W = Nothing
_IncetivadorCultural_nfse_W = Nothing
_CodTributacaoMunicipio_nfse_W = Nothing
_NumGuia_nfse_W = Nothing
_DataQuitacaoGuia_nfse_W = Nothing
_EmpresaNfSub_nfse_W = Nothing
_NumNfSub_nfse_W = Nothing
_CEIObra_nfse_W = Nothing
_CodigoART_nfse_W = Nothing
_MatriculaObraPrefeitura_nfse_W = Nothing
_AmbienteEmissao_nfse_W = Nothing
_ChaveNFSe_nfse_W = Nothing
_ArquivoXML_nfse_W = Nothing
_STCBS_nfse_W = Nothing
_NumSTCBS_nfse_W = Nothing
_ClassTribCBS_nfse_W = Nothing
_NumCTCBS_nfse_W = Nothing
_STCBSReg_nfse_W = Nothing
_NumSTCBSReg_nfse_W = Nothing
_ClassTribCBSReg_nfse_W = Nothing
_NumCTCBSReg_nfse_W = Nothing
_CodigoTiop_nfse_W = Nothing
_TipoOperacao_nfse_W = Nothing
' Conditions added directly through TearOff were never cached here, so only this flush can affect
' them.
Me._entity.Query.FlushWhereParameters()
End Sub

''' <summary>
''' The entity whose Query receives every condition. The tear-off reads it through its back
''' reference.
''' </summary>
Private _entity As BusinessEntity
''' <summary>
''' Created lazily by TearOff and left in place by WhereClauseReset, because it holds no conditions
''' of its own.
''' </summary>
Private _tearOff As TearOffWhereParameter
End Class
#End Region

#Region "Aggregate Clause Class"
''' <summary>
''' Registers AggregateParameter objects on the owning entity's Query, split the same way as
''' WhereClause: cached properties add one aggregate per column, and TearOff adds one per read.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class AggregateClause

Public Sub New(ByVal entity As BusinessEntity)
' Only the entity's Query is used, reached through the tear-off.
Me._entity = entity
End Sub

Public ReadOnly Property TearOff As TearOffAggregateParameter
Get
	If _tearOff Is Nothing Then
		' Created once per clause. It keeps only a back reference to this clause.
		_tearOff = new TearOffAggregateParameter(Me)
	End If

	Return _tearOff
End Get
End Property

''' <summary>
''' The first read registers one aggregate through TearOff, and later reads return the
''' same one, so repeated reads never add a duplicate.
''' </summary>
Public ReadOnly Property Empresa_nfse() As AggregateParameter
Get
	If _Empresa_nfse_W Is Nothing Then
		_Empresa_nfse_W = TearOff.Empresa_nfse
	End If
	Return _Empresa_nfse_W
End Get
End Property

Public ReadOnly Property NumNf_nfse() As AggregateParameter
Get
	If _NumNf_nfse_W Is Nothing Then
		' Cached apart from Empresa_nfse, so aggregating on both columns registers one aggregate
		' for each.
		_NumNf_nfse_W = TearOff.NumNf_nfse
	End If
	Return _NumNf_nfse_W
End Get
End Property

Public ReadOnly Property CodVerificacao_nfse() As AggregateParameter
Get
	If _CodVerificacao_nfse_W Is Nothing Then
		_CodVerificacao_nfse_W = TearOff.CodVerificacao_nfse
	End If
	Return _CodVerificacao_nfse_W
End Get
End Property

Public ReadOnly Property NaturezaOperacao_nfse() As AggregateParameter
Get
	If _NaturezaOperacao_nfse_W Is Nothing Then
		_NaturezaOperacao_nfse_W = TearOff.NaturezaOperacao_nfse
	End If
	Return _NaturezaOperacao_nfse_W
End Get
End Property

Public ReadOnly Property RegimeEspecialTributacao_nfse() As AggregateParameter
Get
	If _RegimeEspecialTributacao_nfse_W Is Nothing Then
		_RegimeEspecialTributacao_nfse_W = TearOff.RegimeEspecialTributacao_nfse
	End If
	Return _RegimeEspecialTributacao_nfse_W
End Get
End Property

Public ReadOnly Property OptanteSimplesNacional_nfse() As AggregateParameter
Get
	If _OptanteSimplesNacional_nfse_W Is Nothing Then
		_OptanteSimplesNacional_nfse_W = TearOff.OptanteSimplesNacional_nfse
	End If
	Return _OptanteSimplesNacional_nfse_W
End Get
End Property

Public ReadOnly Property IncetivadorCultural_nfse() As AggregateParameter
Get
	If _IncetivadorCultural_nfse_W Is Nothing Then
		_IncetivadorCultural_nfse_W = TearOff.IncetivadorCultural_nfse
	End If
	Return _IncetivadorCultural_nfse_W
End Get
End Property

Public ReadOnly Property CodTributacaoMunicipio_nfse() As AggregateParameter
Get
	If _CodTributacaoMunicipio_nfse_W Is Nothing Then
		_CodTributacaoMunicipio_nfse_W = TearOff.CodTributacaoMunicipio_nfse
	End If
	Return _CodTributacaoMunicipio_nfse_W
End Get
End Property

Public ReadOnly Property NumGuia_nfse() As AggregateParameter
Get
	If _NumGuia_nfse_W Is Nothing Then
		_NumGuia_nfse_W = TearOff.NumGuia_nfse
	End If
	Return _NumGuia_nfse_W
End Get
End Property

Public ReadOnly Property DataQuitacaoGuia_nfse() As AggregateParameter
Get
	If _DataQuitacaoGuia_nfse_W Is Nothing Then
		' The date column gets a single cached aggregate, the same as every other column.
		_DataQuitacaoGuia_nfse_W = TearOff.DataQuitacaoGuia_nfse
	End If
	Return _DataQuitacaoGuia_nfse_W
End Get
End Property

Public ReadOnly Property EmpresaNfSub_nfse() As AggregateParameter
Get
	If _EmpresaNfSub_nfse_W Is Nothing Then
		_EmpresaNfSub_nfse_W = TearOff.EmpresaNfSub_nfse
	End If
	Return _EmpresaNfSub_nfse_W
End Get
End Property

Public ReadOnly Property NumNfSub_nfse() As AggregateParameter
Get
	If _NumNfSub_nfse_W Is Nothing Then
		_NumNfSub_nfse_W = TearOff.NumNfSub_nfse
	End If
	Return _NumNfSub_nfse_W
End Get
End Property

Public ReadOnly Property CEIObra_nfse() As AggregateParameter
Get
	If _CEIObra_nfse_W Is Nothing Then
		_CEIObra_nfse_W = TearOff.CEIObra_nfse
	End If
	Return _CEIObra_nfse_W
End Get
End Property

Public ReadOnly Property CodigoART_nfse() As AggregateParameter
Get
	If _CodigoART_nfse_W Is Nothing Then
		_CodigoART_nfse_W = TearOff.CodigoART_nfse
	End If
	Return _CodigoART_nfse_W
End Get
End Property

Public ReadOnly Property MatriculaObraPrefeitura_nfse() As AggregateParameter
Get
	If _MatriculaObraPrefeitura_nfse_W Is Nothing Then
		_MatriculaObraPrefeitura_nfse_W = TearOff.MatriculaObraPrefeitura_nfse
	End If
	Return _MatriculaObraPrefeitura_nfse_W
End Get
End Property

Public ReadOnly Property AmbienteEmissao_nfse() As AggregateParameter
Get
	If _AmbienteEmissao_nfse_W Is Nothing Then
		_AmbienteEmissao_nfse_W = TearOff.AmbienteEmissao_nfse
	End If
	Return _AmbienteEmissao_nfse_W
End Get
End Property

Public ReadOnly Property ChaveNFSe_nfse() As AggregateParameter
Get
	If _ChaveNFSe_nfse_W Is Nothing Then
		_ChaveNFSe_nfse_W = TearOff.ChaveNFSe_nfse
	End If
	Return _ChaveNFSe_nfse_W
End Get
End Property

Public ReadOnly Property ArquivoXML_nfse() As AggregateParameter
Get
	If _ArquivoXML_nfse_W Is Nothing Then
		_ArquivoXML_nfse_W = TearOff.ArquivoXML_nfse
	End If
	Return _ArquivoXML_nfse_W
End Get
End Property

Public ReadOnly Property STCBS_nfse() As AggregateParameter
Get
	If _STCBS_nfse_W Is Nothing Then
		_STCBS_nfse_W = TearOff.STCBS_nfse
	End If
	Return _STCBS_nfse_W
End Get
End Property

Public ReadOnly Property NumSTCBS_nfse() As AggregateParameter
Get
	If _NumSTCBS_nfse_W Is Nothing Then
		_NumSTCBS_nfse_W = TearOff.NumSTCBS_nfse
	End If
	Return _NumSTCBS_nfse_W
End Get
End Property

Public ReadOnly Property ClassTribCBS_nfse() As AggregateParameter
Get
	If _ClassTribCBS_nfse_W Is Nothing Then
		_ClassTribCBS_nfse_W = TearOff.ClassTribCBS_nfse
	End If
	Return _ClassTribCBS_nfse_W
End Get
End Property

Public ReadOnly Property NumCTCBS_nfse() As AggregateParameter
Get
	If _NumCTCBS_nfse_W Is Nothing Then
		_NumCTCBS_nfse_W = TearOff.NumCTCBS_nfse
	End If
	Return _NumCTCBS_nfse_W
End Get
End Property

Public ReadOnly Property STCBSReg_nfse() As AggregateParameter
Get
	If _STCBSReg_nfse_W Is Nothing Then
		_STCBSReg_nfse_W = TearOff.STCBSReg_nfse
	End If
	Return _STCBSReg_nfse_W
End Get
End Property

Public ReadOnly Property NumSTCBSReg_nfse() As AggregateParameter
Get
	If _NumSTCBSReg_nfse_W Is Nothing Then
		_NumSTCBSReg_nfse_W = TearOff.NumSTCBSReg_nfse
	End If
	Return _NumSTCBSReg_nfse_W
End Get
End Property

Public ReadOnly Property ClassTribCBSReg_nfse() As AggregateParameter
Get
	If _ClassTribCBSReg_nfse_W Is Nothing Then
		_ClassTribCBSReg_nfse_W = TearOff.ClassTribCBSReg_nfse
	End If
	Return _ClassTribCBSReg_nfse_W
End Get
End Property

Public ReadOnly Property NumCTCBSReg_nfse() As AggregateParameter
Get
	If _NumCTCBSReg_nfse_W Is Nothing Then
		_NumCTCBSReg_nfse_W = TearOff.NumCTCBSReg_nfse
	End If
	Return _NumCTCBSReg_nfse_W
End Get
End Property

Public ReadOnly Property CodigoTiop_nfse() As AggregateParameter
Get
	If _CodigoTiop_nfse_W Is Nothing Then
		_CodigoTiop_nfse_W = TearOff.CodigoTiop_nfse
	End If
	Return _CodigoTiop_nfse_W
End Get
End Property

Public ReadOnly Property TipoOperacao_nfse() As AggregateParameter
Get
	If _TipoOperacao_nfse_W Is Nothing Then
		_TipoOperacao_nfse_W = TearOff.TipoOperacao_nfse
	End If
	Return _TipoOperacao_nfse_W
End Get
End Property

''' <summary>
''' Same _W naming as the where cache, but typed AggregateParameter, so each clause resets only its
''' own fields.
''' </summary>
Private _Empresa_nfse_W As AggregateParameter = Nothing
Private _NumNf_nfse_W As AggregateParameter = Nothing
Private _CodVerificacao_nfse_W As AggregateParameter = Nothing
Private _NaturezaOperacao_nfse_W As AggregateParameter = Nothing
Private _RegimeEspecialTributacao_nfse_W As AggregateParameter = Nothing
Private _OptanteSimplesNacional_nfse_W As AggregateParameter = Nothing
Private _IncetivadorCultural_nfse_W As AggregateParameter = Nothing
Private _CodTributacaoMunicipio_nfse_W As AggregateParameter = Nothing
Private _NumGuia_nfse_W As AggregateParameter = Nothing
Private _DataQuitacaoGuia_nfse_W As AggregateParameter = Nothing
Private _EmpresaNfSub_nfse_W As AggregateParameter = Nothing
Private _NumNfSub_nfse_W As AggregateParameter = Nothing
Private _CEIObra_nfse_W As AggregateParameter = Nothing
Private _CodigoART_nfse_W As AggregateParameter = Nothing
Private _MatriculaObraPrefeitura_nfse_W As AggregateParameter = Nothing
Private _AmbienteEmissao_nfse_W As AggregateParameter = Nothing
Private _ChaveNFSe_nfse_W As AggregateParameter = Nothing
Private _ArquivoXML_nfse_W As AggregateParameter = Nothing
Private _STCBS_nfse_W As AggregateParameter = Nothing
Private _NumSTCBS_nfse_W As AggregateParameter = Nothing
Private _ClassTribCBS_nfse_W As AggregateParameter = Nothing
Private _NumCTCBS_nfse_W As AggregateParameter = Nothing
Private _STCBSReg_nfse_W As AggregateParameter = Nothing
Private _NumSTCBSReg_nfse_W As AggregateParameter = Nothing
Private _ClassTribCBSReg_nfse_W As AggregateParameter = Nothing
Private _NumCTCBSReg_nfse_W As AggregateParameter = Nothing
Private _CodigoTiop_nfse_W As AggregateParameter = Nothing
Private _TipoOperacao_nfse_W As AggregateParameter = Nothing

''' <summary>
''' The cache is cleared and the Query's aggregate parameters are flushed together, for
''' the same reason as WhereClauseReset.
''' </summary>
Public Sub AggregateClauseReset()

' Clearing these sends the next property read back through TearOff.
_Empresa_nfse_W = Nothing
_NumNf_nfse_W = Nothing
_CodVerificacao_nfse_W = Nothing
_NaturezaOperacao_nfse_W = Nothing
_RegimeEspecialTributacao_nfse_W = Nothing
_OptanteSimplesNacional_nfse_W = Nothing
_IncetivadorCultural_nfse_W = Nothing
_CodTributacaoMunicipio_nfse_W = Nothing
_NumGuia_nfse_W = Nothing
_DataQuitacaoGuia_nfse_W = Nothing
_EmpresaNfSub_nfse_W = Nothing
_NumNfSub_nfse_W = Nothing
_CEIObra_nfse_W = Nothing
_CodigoART_nfse_W = Nothing
_MatriculaObraPrefeitura_nfse_W = Nothing
_AmbienteEmissao_nfse_W = Nothing
_ChaveNFSe_nfse_W = Nothing
_ArquivoXML_nfse_W = Nothing
_STCBS_nfse_W = Nothing
_NumSTCBS_nfse_W = Nothing
_ClassTribCBS_nfse_W = Nothing
_NumCTCBS_nfse_W = Nothing
_STCBSReg_nfse_W = Nothing
_NumSTCBSReg_nfse_W = Nothing
_ClassTribCBSReg_nfse_W = Nothing
_NumCTCBSReg_nfse_W = Nothing
_CodigoTiop_nfse_W = Nothing
_TipoOperacao_nfse_W = Nothing
' Aggregates added directly through TearOff were never cached, so only this flush affects them.
Me._entity.Query.FlushAggregateParameters()
End Sub

''' <summary>
''' The entity whose Query receives every aggregate.
''' </summary>
Private _entity As BusinessEntity
''' <summary>
''' Created on first use of TearOff and kept across resets.
''' </summary>
Private _tearOff As TearOffAggregateParameter


#Region "TearOff's"
''' <summary>
''' Each read builds and registers a new aggregate, so two reads give two aggregates on the same
''' column.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class TearOffAggregateParameter

Public Sub New(ByVal clause As AggregateClause)
	Me._clause = clause
End Sub

Public ReadOnly Property Empresa_nfse() As AggregateParameter
	Get
		' No operand and no QuerySource are involved. An aggregate is made from the column
		' constant and its @ parameter alone.
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_nfse, Parameters.Empresa_nfse)
		' AddAggregateParameter takes just the aggregate, unlike AddWhereParemeter, which also
		' takes the table name.
		Me._clause._entity.Query.AddAggregateParameter(where)
		' The registered object is returned, so the caller can still configure it after
		' registration.
		Return where
	End Get
End Property

Public ReadOnly Property NumNf_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNf_nfse, Parameters.NumNf_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property CodVerificacao_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodVerificacao_nfse, Parameters.CodVerificacao_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property NaturezaOperacao_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NaturezaOperacao_nfse, Parameters.NaturezaOperacao_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property RegimeEspecialTributacao_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RegimeEspecialTributacao_nfse, Parameters.RegimeEspecialTributacao_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property OptanteSimplesNacional_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OptanteSimplesNacional_nfse, Parameters.OptanteSimplesNacional_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property IncetivadorCultural_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IncetivadorCultural_nfse, Parameters.IncetivadorCultural_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property CodTributacaoMunicipio_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTributacaoMunicipio_nfse, Parameters.CodTributacaoMunicipio_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property NumGuia_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumGuia_nfse, Parameters.NumGuia_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property DataQuitacaoGuia_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataQuitacaoGuia_nfse, Parameters.DataQuitacaoGuia_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property EmpresaNfSub_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaNfSub_nfse, Parameters.EmpresaNfSub_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property NumNfSub_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNfSub_nfse, Parameters.NumNfSub_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property CEIObra_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CEIObra_nfse, Parameters.CEIObra_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property CodigoART_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoART_nfse, Parameters.CodigoART_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property MatriculaObraPrefeitura_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MatriculaObraPrefeitura_nfse, Parameters.MatriculaObraPrefeitura_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property AmbienteEmissao_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AmbienteEmissao_nfse, Parameters.AmbienteEmissao_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property ChaveNFSe_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChaveNFSe_nfse, Parameters.ChaveNFSe_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property ArquivoXML_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ArquivoXML_nfse, Parameters.ArquivoXML_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property STCBS_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.STCBS_nfse, Parameters.STCBS_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property NumSTCBS_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSTCBS_nfse, Parameters.NumSTCBS_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property ClassTribCBS_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ClassTribCBS_nfse, Parameters.ClassTribCBS_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property NumCTCBS_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCTCBS_nfse, Parameters.NumCTCBS_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property STCBSReg_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.STCBSReg_nfse, Parameters.STCBSReg_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property NumSTCBSReg_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSTCBSReg_nfse, Parameters.NumSTCBSReg_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property ClassTribCBSReg_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ClassTribCBSReg_nfse, Parameters.ClassTribCBSReg_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property NumCTCBSReg_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCTCBSReg_nfse, Parameters.NumCTCBSReg_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property CodigoTiop_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoTiop_nfse, Parameters.CodigoTiop_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property TipoOperacao_nfse() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoOperacao_nfse, Parameters.TipoOperacao_nfse)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property


''' <summary>
''' Set once by the constructor. It gives access to the clause's private _entity.
''' </summary>
Private _clause as AggregateClause
End Class
#End Region

End Class
#End Region

''' <summary>
''' Builds a positional INSERT over all 28 columns, from the same parameter list that the update
''' uses.
''' </summary>
Protected Overrides Function GetInsertCommand() As Command

' A new command is made on each call, so its parameter collection is empty until CreateParameters
' fills it.
Dim cmd As Command = New CommandClass()
' Collects the bracketed column names.
Dim ssql as StringBuilder = new StringBuilder()
' Collects one ? per column, in step with ssql.
Dim ssqlValues as StringBuilder = new StringBuilder()
' adCmdText sends CommandText as plain SQL rather than as a stored procedure or table name.
cmd.CommandType = CommandTypeEnum.adCmdText

' Appending before the loop means the loop sees exactly the 28 parameters, in CreateParameters
' order.
CreateParameters(cmd)
Dim param As Parameter

' The column list and the ? markers are built from the same parameter collection, one
' of each per parameter. Because ? markers are positional, the order of parameters in
' CreateParameters is also the column order of the INSERT.
For Each param In cmd.Parameters
' The brackets keep each name a single identifier in the column list.
ssql.Append("[")
' Parameter names carry an @ prefix, and stripping it gives the column name. For
' example, "@NumNf_nfse" becomes [NumNf_nfse].
ssql.Append(param.Name.Replace("@", ""))
' Every name is followed by a comma, and the last one is removed after the loop.
ssql.Append("],")
' The marker list grows by one ? per column, so its count equals the column count.
ssqlValues.Append("?,")
Next

' The last comma of each list is cut off with Length - 1. With two parameters this
' gives "[Empresa_nfse],[NumNf_nfse]" and "?,?". CreateParameters always appends 28
' parameters, so neither list is ever empty when it is cut.
cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, ssql.ToString(0, ssql.Length - 1), ssqlValues.ToString(0, ssqlValues.Length -1))

' The command is returned with its parameters appended. No values are set in this method.
Return cmd
End Function

Protected Overrides Function GetUpdateCommand() As Command

Dim cmd As Command = New CommandClass()
' Plain SQL text, as for the insert.
cmd.CommandType = CommandTypeEnum.adCmdText

' The update text is built from the same full parameter set that the insert uses.
CreateParameters(cmd)

' GetSQLUpdate gets every parameter, keys included. The base decides which become SET items and
' which form the WHERE.
cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

Return cmd

End Function

Protected Overrides Function GetDeleteCommand() As Command

Dim sql As StringBuilder = New StringBuilder()
Dim cmd As Command = New CommandClass()
' Plain SQL text, as for the insert and the update.
cmd.CommandType = CommandTypeEnum.adCmdText

' Only the two key parameters are appended, in key order: company first, then invoice
' number.
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.Empresa_nfse)
' Only the two key parameters go on this command, so the DELETE binds nothing else.
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.NumNf_nfse)
' The declaration text built from the key parameters must come first. The DELETE
' statement is appended to it on the next line.
cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
' GetWherePrimaryKey is reached through MyBase here but through Me in LoadByPrimaryKey. If a
' derived class overrides it, only LoadByPrimaryKey picks up the override.
cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

Return cmd

End Function

''' <summary>
''' This order sets the INSERT column order and the parameter order for the update. A new
''' column needs an entry here as well as in Parameters and ColumnNames.
''' </summary>
Private Sub CreateParameters(ByVal cmd As Command)

' The key parameters come first, so the INSERT column list starts [Empresa_nfse],[NumNf_nfse] and
' the first two ? markers take the key values.
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.Empresa_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.NumNf_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.CodVerificacao_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.NaturezaOperacao_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.RegimeEspecialTributacao_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.OptanteSimplesNacional_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.IncetivadorCultural_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.CodTributacaoMunicipio_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.NumGuia_nfse)
' DataQuitacaoGuia_nfse is the tenth parameter, so its value fills the tenth ? of the INSERT.
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.DataQuitacaoGuia_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.EmpresaNfSub_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.NumNfSub_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.CEIObra_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.CodigoART_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.MatriculaObraPrefeitura_nfse)
' AmbienteEmissao_nfse is the sixteenth parameter and the sixteenth ? of the INSERT.
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.AmbienteEmissao_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.ChaveNFSe_nfse)
' ArquivoXML_nfse is the eighteenth parameter and the eighteenth ? of the INSERT.
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.ArquivoXML_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.STCBS_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.NumSTCBS_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.ClassTribCBS_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.NumCTCBS_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.STCBSReg_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.NumSTCBSReg_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.ClassTribCBSReg_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.NumCTCBSReg_nfse)
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.CodigoTiop_nfse)
' The twenty-eighth and last parameter. A column appended after it becomes the last column of the
' INSERT.
cmd.Parameters.Append(_NotaFiscalServElet.Parameters.TipoOperacao_nfse)

End Sub

''' <summary>
''' Return a string array with the Primary Keys names
''' </summary>
''' <returns>An Array of String with the all Primary Keys</returns>
Protected Overrides Function GetPrimaryKeyFields() As String()
' The key is composite: company plus invoice number. It uses the same order in which
' LoadByPrimaryKey and GetDeleteCommand add their parameters.
Return New String() {ColumnNames.Empresa_nfse, ColumnNames.NumNf_nfse}
End Function

''' <summary>
''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward.
''' Index 2 makes two MoveNext calls and lands on the third row. Zero or a negative Index
''' stays on the first row. An Index at or past RowCount steps once per loaded row after
''' the first, which leaves the cursor on the last row.
''' </summary>
Public Sub Item(byVal Index as integer)
' Example: with 5 rows and Index 7, Rewind runs and then i goes from 0 to 3, four MoveNext calls,
' which leaves the cursor on row 5.
If Index >= MyBase.RowCount Then
	MyBase.Rewind()
	dim i as integer
	' With no rows the upper bound is -2 and the loop does not run, so only Rewind happens. Any
	' Index lands in this branch when RowCount is 0.
	for i = 0 to MyBase.RowCount - 2
		MyBase.MoveNext()
	Next
ElseIf Index <= 0 Then
	' No steps are taken, so Index 0 and every negative Index stay on the first row.
	MyBase.Rewind()
Else
	MyBase.Rewind()
	dim i as integer
	' Using Index - 1 as the upper bound gives exactly Index steps. Index 1 makes one MoveNext, to
	' the second row.
	for i = 0 to Index -1
		MyBase.MoveNext()
	Next
End If

End Sub

#Region "Joins"
''' <summary>
''' Stays Nothing until Joins is first read, and no other member of this class sets it.
''' </summary>
Private _joins As JoinsProxy = Nothing
''' <summary>
''' Created on first use and handed to the Query once. Later reads return the same proxy, so
''' joins added through it stay attached to this entity's Query.
''' </summary>
Public ReadOnly Property Joins() As JoinsProxy
Get
If _joins Is Nothing Then
	_joins = new JoinsProxy()
	' SetJoins runs only when the proxy is created, so the Query is given this proxy once per
	' entity.
	MyBase.Query.SetJoins(_joins)
End If

Return _joins
End Get
End Property

#End Region

''' <summary>
''' Runs before AddNew, Insert and Alter. The bare Throw rethrows the same exception with
''' its original stack trace.
''' </summary>
Private Sub ValidaDados(objNotaFiscalServEletInfo As NotaFiscalServEletInfo)
Try
' The not-null check is the only step that ValidaDados runs. Any exception from it reaches the
' caller unchanged.
ValidaDadosNotNull(objNotaFiscalServEletInfo)
Catch ex As Exception
Throw
End Try
End Sub

Private Sub ValidaDELETE(Empresa_nfse As Int16,NumNf_nfse As Int32)
End Sub

Private Sub ValidaDadosNotNull(objNotaFiscalServEletInfo As NotaFiscalServEletInfo)
Dim sValores As String = ""
Try
If sValores <> "" Then
	Throw New ExceptionValoresInvalidos("", sValores )
End If
Catch ex As Exception
Throw
End Try
End Sub

''' <summary>
''' Adiciona um registro na tabela.
''' </summary>
''' <param name="objNotaFiscalServEletInfo">Objeto - NotaFiscalServElet Info</param>
Public Overloads Sub AddNew(ByVal objNotaFiscalServEletInfo As NotaFiscalServEletInfo)
Try
' Validation runs before the search and before any assignment, so a thrown error leaves the
' current row and cursor as they were.
ValidaDados(objNotaFiscalServEletInfo)

' When rows are already loaded, a row with the same key is searched for first and
' reused. AddNew on an existing key therefore overwrites that row's values instead
' of adding a second row with the same key. A new row is appended only when the
' search ends at EOF.
If (MyBase.RowCount <> 0) Then
	' The search uses the info's key values and moves the cursor, onto the matching row or to EOF
	' when there is no match.
	MyBase.FindByPrimaryKey(objNotaFiscalServEletInfo)
	' The cast exposes the ADO recordset behind DefaultView, so its EOF flag can be read.
	If (CType(Me.DefaultView, RecordsetClass).EOF) Then
		' When rows exist, a new row is appended only here. Otherwise the found row is the one
		' overwritten below.
		MyBase.AddNew()
	End If
Else
	' An empty set is never searched, so a new row is always added here.
	MyBase.AddNew()
End If
' Both key columns are copied with no null check, because every row needs the two
' key values.
Me.Empresa_nfse = objNotaFiscalServEletInfo.Empresa_nfse
' From here on, every assignment goes to the current row, whether it was found or just added.
Me.NumNf_nfse = objNotaFiscalServEletInfo.NumNf_nfse
' A null column in the info becomes a null column in the row. Each column is
' checked on its own, so one null does not affect the others.
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().CodVerificacao_nfse) Then
	' The same ColumnNames() text names the column both in the info's null test and in this row's
	' SetColumnNull.
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().CodVerificacao_nfse)
Else
	Me.CodVerificacao_nfse = objNotaFiscalServEletInfo.CodVerificacao_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().NaturezaOperacao_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().NaturezaOperacao_nfse)
Else
	Me.NaturezaOperacao_nfse = objNotaFiscalServEletInfo.NaturezaOperacao_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().RegimeEspecialTributacao_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().RegimeEspecialTributacao_nfse)
Else
	Me.RegimeEspecialTributacao_nfse = objNotaFiscalServEletInfo.RegimeEspecialTributacao_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().OptanteSimplesNacional_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().OptanteSimplesNacional_nfse)
Else
	Me.OptanteSimplesNacional_nfse = objNotaFiscalServEletInfo.OptanteSimplesNacional_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().IncetivadorCultural_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().IncetivadorCultural_nfse)
Else
	' The Bit column follows the same rule: null stays null, and any other value is copied.
	Me.IncetivadorCultural_nfse = objNotaFiscalServEletInfo.IncetivadorCultural_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().CodTributacaoMunicipio_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().CodTributacaoMunicipio_nfse)
Else
	Me.CodTributacaoMunicipio_nfse = objNotaFiscalServEletInfo.CodTributacaoMunicipio_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().NumGuia_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().NumGuia_nfse)
Else
	Me.NumGuia_nfse = objNotaFiscalServEletInfo.NumGuia_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().DataQuitacaoGuia_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().DataQuitacaoGuia_nfse)
Else
	' A null date in the info clears the date here instead of storing a default DateTime.
	Me.DataQuitacaoGuia_nfse = objNotaFiscalServEletInfo.DataQuitacaoGuia_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().EmpresaNfSub_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().EmpresaNfSub_nfse)
Else
	Me.EmpresaNfSub_nfse = objNotaFiscalServEletInfo.EmpresaNfSub_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().NumNfSub_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().NumNfSub_nfse)
Else
	Me.NumNfSub_nfse = objNotaFiscalServEletInfo.NumNfSub_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().CEIObra_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().CEIObra_nfse)
Else
	Me.CEIObra_nfse = objNotaFiscalServEletInfo.CEIObra_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().CodigoART_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().CodigoART_nfse)
Else
	Me.CodigoART_nfse = objNotaFiscalServEletInfo.CodigoART_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().MatriculaObraPrefeitura_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().MatriculaObraPrefeitura_nfse)
Else
	Me.MatriculaObraPrefeitura_nfse = objNotaFiscalServEletInfo.MatriculaObraPrefeitura_nfse
End If
' AmbienteEmissao_nfse is copied with no null check, unlike the other non-key
' columns around it, so the info's value is always written.
Me.AmbienteEmissao_nfse = objNotaFiscalServEletInfo.AmbienteEmissao_nfse
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().ChaveNFSe_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().ChaveNFSe_nfse)
Else
	Me.ChaveNFSe_nfse = objNotaFiscalServEletInfo.ChaveNFSe_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().ArquivoXML_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().ArquivoXML_nfse)
Else
	' When not null, the XML text is copied in one assignment.
	Me.ArquivoXML_nfse = objNotaFiscalServEletInfo.ArquivoXML_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().STCBS_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().STCBS_nfse)
Else
	Me.STCBS_nfse = objNotaFiscalServEletInfo.STCBS_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().NumSTCBS_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().NumSTCBS_nfse)
Else
	Me.NumSTCBS_nfse = objNotaFiscalServEletInfo.NumSTCBS_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().ClassTribCBS_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().ClassTribCBS_nfse)
Else
	Me.ClassTribCBS_nfse = objNotaFiscalServEletInfo.ClassTribCBS_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().NumCTCBS_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().NumCTCBS_nfse)
Else
	Me.NumCTCBS_nfse = objNotaFiscalServEletInfo.NumCTCBS_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().STCBSReg_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().STCBSReg_nfse)
Else
	Me.STCBSReg_nfse = objNotaFiscalServEletInfo.STCBSReg_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().NumSTCBSReg_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().NumSTCBSReg_nfse)
Else
	Me.NumSTCBSReg_nfse = objNotaFiscalServEletInfo.NumSTCBSReg_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().ClassTribCBSReg_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().ClassTribCBSReg_nfse)
Else
	Me.ClassTribCBSReg_nfse = objNotaFiscalServEletInfo.ClassTribCBSReg_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().NumCTCBSReg_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().NumCTCBSReg_nfse)
Else
	Me.NumCTCBSReg_nfse = objNotaFiscalServEletInfo.NumCTCBSReg_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().CodigoTiop_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().CodigoTiop_nfse)
Else
	Me.CodigoTiop_nfse = objNotaFiscalServEletInfo.CodigoTiop_nfse
End If
If objNotaFiscalServEletInfo.IsColumnNull(objNotaFiscalServEletInfo.ColumnNames().TipoOperacao_nfse) Then
	MyBase.SetColumnNull(objNotaFiscalServEletInfo.ColumnNames().TipoOperacao_nfse)
Else
	Me.TipoOperacao_nfse = objNotaFiscalServEletInfo.TipoOperacao_nfse
End If
Catch ex As Exception
' An error raised partway through leaves the already-assigned columns on the row. Nothing in this
' method undoes them before rethrowing.
Throw
End Try
End Sub

''' <summary>
''' Insere um registro na TABELA
''' </summary>
''' <param name="objNotaFiscalServEletInfo">Objeto - NotaFiscalServElet Info</param>
Public Sub Insert(ByVal objNotaFiscalServEletInfo As NotaFiscalServEletInfo)
Try
' Unlike AddNew, this passes the whole info to the base in one call instead of copying the columns
' here.
ValidaDados(objNotaFiscalServEletInfo)
' Validation runs first, so a failed check stops the write before the base insert
' is reached.
MyBase.Insert(objNotaFiscalServEletInfo)
Catch ex As Exception
Throw
End Try
End Sub

''' <summary>
''' Altera o registro na tabela
''' </summary>
''' <param name="objNotaFiscalServEletInfo">Objeto - NotaFiscalServElet Info</param>
Public Sub Alter(ByVal objNotaFiscalServEletInfo As NotaFiscalServEletInfo)
Try
' The info, including its key values, goes to the base in one call after validation.
ValidaDados(objNotaFiscalServEletInfo)
' Validation runs first, so a failed check stops the write before the base update
' is reached.
MyBase.Alter(objNotaFiscalServEletInfo)
Catch ex As Exception
Throw
End Try
End Sub

''' <summary>
''' Delete um objeto da tabela com base na sua chave primária.
''' </summary>
Public Sub Delete(Empresa_nfse As Int16,NumNf_nfse As Int32)
Try
' The key check runs before the info is built.
ValidaDELETE(Empresa_nfse, NumNf_nfse)
' Only the two key values are needed to delete, so the info carries nothing else.
Dim objNotaFiscalServEletInfo As NotaFiscalServEletInfo = New NotaFiscalServEletInfo()

' Only the key values are set. The other columns of this info stay unassigned.
objNotaFiscalServEletInfo.Empresa_nfse = Empresa_nfse
objNotaFiscalServEletInfo.NumNf_nfse = NumNf_nfse
' Hands off to the Delete(info) overload below, so both entry points delete in the database and
' trim the loaded copy the same way.
Delete(objNotaFiscalServEletInfo)
Catch ex As Exception
Throw
End Try
End Sub

''' <summary>
''' Delete um objeto da tabela com base na sua chave primária.
''' </summary>
''' <param name="objNotaFiscalServEletInfo">Objeto - NotaFiscalServElet Info</param>
Public Sub Delete(ByVal objNotaFiscalServEletInfo As NotaFiscalServEletInfo)

Dim entity As NotaFiscalServElet = New NotaFiscalServElet()

Try
' The key values are checked before anything is deleted.
ValidaDELETE(objNotaFiscalServEletInfo.Empresa_nfse, objNotaFiscalServEletInfo.NumNf_nfse)
' The row is removed in the database first. The loaded copy is only trimmed
' afterwards, below.
MyBase.Delete(objNotaFiscalServEletInfo)

' When nothing is loaded there is no local copy of the row to remove.
If (MyBase.RowCount <> 0) Then
	' FindByPrimaryKey moves the cursor and changes the filter. The position and
	' filter are saved here so they can be put back once the local row is gone.
	MyBase.ArmazenarPosicaoEFiltro()

	' A separate info holding only the two key values is used for the local
	' search.
	Dim objNotaFiscalServEletInfo1 As NotaFiscalServEletInfo = New NotaFiscalServEletInfo()
	' Copying just the two key values keeps the search independent of any other values the
	' caller's info holds.
	objNotaFiscalServEletInfo1.Empresa_nfse = objNotaFiscalServEletInfo.Empresa_nfse
	objNotaFiscalServEletInfo1.NumNf_nfse = objNotaFiscalServEletInfo.NumNf_nfse
	' Moves the cursor onto the loaded row with this key, or to EOF when that row is not loaded.
	MyBase.FindByPrimaryKey(objNotaFiscalServEletInfo1)

	' EOF means the deleted row was never loaded in this entity, so there is
	' nothing local to remove.
	If (Not CType(Me.DefaultView, RecordsetClass).EOF) Then
		' adAffectCurrent limits the recordset delete to the row the search positioned on.
		CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
		' Only the current row, the one just deleted, has its change accepted.
		Me.AcceptChanges(AffectEnum.adAffectCurrent)
	End If

	' Pairs with the save above, so the caller sees the same position and filter
	' as before the delete.
	MyBase.RestaurarPosicaoFiltro()
End If
Catch Ex As Exception
' If MyBase.Delete throws, the local copy stays as it was, because the trimming steps come after
' it.
Throw
End Try
End Sub

''' <summary>
''' Retorna a tabela em formato de objeto
''' </summary>
''' <returns>NotaFiscalServElet Info</returns>
Public Function GetInfoData() As NotaFiscalServEletInfo
' Each call returns a new info, so changes the caller makes to it do not reach this entity's row.
Dim objNotaFiscalServEletInfo As NotaFiscalServEletInfo = New NotaFiscalServEletInfo()

' Values are copied only when there is a current row, that is, when the recordset
' is at neither EOF nor BOF. Otherwise an info with nothing assigned is returned.
If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
' The key columns are copied without a null test.
objNotaFiscalServEletInfo.Empresa_nfse = Me.Empresa_nfse
objNotaFiscalServEletInfo.NumNf_nfse = Me.NumNf_nfse
' A null column is left unassigned in the returned info; only non-null values are
' copied across.
If Not MyBase.IsColumnNull("CodVerificacao_nfse") Then
	' The column names here are string literals rather than ColumnNames constants, so renaming a
	' column means changing both places.
	objNotaFiscalServEletInfo.CodVerificacao_nfse = Me.CodVerificacao_nfse
End If
If Not MyBase.IsColumnNull("NaturezaOperacao_nfse") Then
	objNotaFiscalServEletInfo.NaturezaOperacao_nfse = Me.NaturezaOperacao_nfse
End If
If Not MyBase.IsColumnNull("RegimeEspecialTributacao_nfse") Then
	objNotaFiscalServEletInfo.RegimeEspecialTributacao_nfse = Me.RegimeEspecialTributacao_nfse
End If
If Not MyBase.IsColumnNull("OptanteSimplesNacional_nfse") Then
	objNotaFiscalServEletInfo.OptanteSimplesNacional_nfse = Me.OptanteSimplesNacional_nfse
End If
If Not MyBase.IsColumnNull("IncetivadorCultural_nfse") Then
	objNotaFiscalServEletInfo.IncetivadorCultural_nfse = Me.IncetivadorCultural_nfse
End If
If Not MyBase.IsColumnNull("CodTributacaoMunicipio_nfse") Then
	objNotaFiscalServEletInfo.CodTributacaoMunicipio_nfse = Me.CodTributacaoMunicipio_nfse
End If
If Not MyBase.IsColumnNull("NumGuia_nfse") Then
	objNotaFiscalServEletInfo.NumGuia_nfse = Me.NumGuia_nfse
End If
If Not MyBase.IsColumnNull("DataQuitacaoGuia_nfse") Then
	' A null date leaves the info's date unassigned rather than copying a default.
	objNotaFiscalServEletInfo.DataQuitacaoGuia_nfse = Me.DataQuitacaoGuia_nfse
End If
If Not MyBase.IsColumnNull("EmpresaNfSub_nfse") Then
	objNotaFiscalServEletInfo.EmpresaNfSub_nfse = Me.EmpresaNfSub_nfse
End If
If Not MyBase.IsColumnNull("NumNfSub_nfse") Then
	objNotaFiscalServEletInfo.NumNfSub_nfse = Me.NumNfSub_nfse
End If
If Not MyBase.IsColumnNull("CEIObra_nfse") Then
	objNotaFiscalServEletInfo.CEIObra_nfse = Me.CEIObra_nfse
End If
If Not MyBase.IsColumnNull("CodigoART_nfse") Then
	objNotaFiscalServEletInfo.CodigoART_nfse = Me.CodigoART_nfse
End If
If Not MyBase.IsColumnNull("MatriculaObraPrefeitura_nfse") Then
	objNotaFiscalServEletInfo.MatriculaObraPrefeitura_nfse = Me.MatriculaObraPrefeitura_nfse
End If
' AmbienteEmissao_nfse is read with no null check, unlike the columns around it.
objNotaFiscalServEletInfo.AmbienteEmissao_nfse = Me.AmbienteEmissao_nfse
If Not MyBase.IsColumnNull("ChaveNFSe_nfse") Then
	objNotaFiscalServEletInfo.ChaveNFSe_nfse = Me.ChaveNFSe_nfse
End If
If Not MyBase.IsColumnNull("ArquivoXML_nfse") Then
	' When not null, the XML is copied whole.
	objNotaFiscalServEletInfo.ArquivoXML_nfse = Me.ArquivoXML_nfse
End If
If Not MyBase.IsColumnNull("STCBS_nfse") Then
	objNotaFiscalServEletInfo.STCBS_nfse = Me.STCBS_nfse
End If
If Not MyBase.IsColumnNull("NumSTCBS_nfse") Then
	objNotaFiscalServEletInfo.NumSTCBS_nfse = Me.NumSTCBS_nfse
End If
If Not MyBase.IsColumnNull("ClassTribCBS_nfse") Then
	objNotaFiscalServEletInfo.ClassTribCBS_nfse = Me.ClassTribCBS_nfse
End If
If Not MyBase.IsColumnNull("NumCTCBS_nfse") Then
	objNotaFiscalServEletInfo.NumCTCBS_nfse = Me.NumCTCBS_nfse
End If
If Not MyBase.IsColumnNull("STCBSReg_nfse") Then
	objNotaFiscalServEletInfo.STCBSReg_nfse = Me.STCBSReg_nfse
End If
If Not MyBase.IsColumnNull("NumSTCBSReg_nfse") Then
	objNotaFiscalServEletInfo.NumSTCBSReg_nfse = Me.NumSTCBSReg_nfse
End If
If Not MyBase.IsColumnNull("ClassTribCBSReg_nfse") Then
	objNotaFiscalServEletInfo.ClassTribCBSReg_nfse = Me.ClassTribCBSReg_nfse
End If
If Not MyBase.IsColumnNull("NumCTCBSReg_nfse") Then
	objNotaFiscalServEletInfo.NumCTCBSReg_nfse = Me.NumCTCBSReg_nfse
End If
If Not MyBase.IsColumnNull("CodigoTiop_nfse") Then
	objNotaFiscalServEletInfo.CodigoTiop_nfse = Me.CodigoTiop_nfse
End If
If Not MyBase.IsColumnNull("TipoOperacao_nfse") Then
	objNotaFiscalServEletInfo.TipoOperacao_nfse = Me.TipoOperacao_nfse
End If
End If

Return objNotaFiscalServEletInfo
End Function

''' <summary>
''' Gets the Command Parameters
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class Parameters

''' <summary>
''' Each property calls the helper on every read and stores nothing, so the same property can be
''' read again for each command that needs it.
''' </summary>
Public Shared ReadOnly Property Empresa_nfse() As Parameter
Get
	 ' Size 0 is passed for every fixed-size type here: SmallInt, Int, TinyInt, Bit and DateTime.
	 ' Only VarChar and Text get a size.
	 Return UAUADODBUtil.CriaADODBAParameter("@Empresa_nfse", SqlDbType.SmallInt, 0)
End Get
End Property

Public Shared ReadOnly Property NumNf_nfse() As Parameter
Get
	 ' The Int type matches the Int32 key argument of LoadByPrimaryKey and Delete.
	 Return UAUADODBUtil.CriaADODBAParameter("@NumNf_nfse", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property CodVerificacao_nfse() As Parameter
Get
	 ' 20 is the VarChar length declared for this column's parameter.
	 Return UAUADODBUtil.CriaADODBAParameter("@CodVerificacao_nfse", SqlDbType.VarChar, 20)
End Get
End Property

Public Shared ReadOnly Property NaturezaOperacao_nfse() As Parameter
Get
	 ' VarChar length 2.
	 Return UAUADODBUtil.CriaADODBAParameter("@NaturezaOperacao_nfse", SqlDbType.VarChar, 2)
End Get
End Property

Public Shared ReadOnly Property RegimeEspecialTributacao_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@RegimeEspecialTributacao_nfse", SqlDbType.VarChar, 2)
End Get
End Property

Public Shared ReadOnly Property OptanteSimplesNacional_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@OptanteSimplesNacional_nfse", SqlDbType.TinyInt, 0)
End Get
End Property

Public Shared ReadOnly Property IncetivadorCultural_nfse() As Parameter
Get
	 ' Bit takes size 0, like the other fixed-size types.
	 Return UAUADODBUtil.CriaADODBAParameter("@IncetivadorCultural_nfse", SqlDbType.Bit, 0)
End Get
End Property

Public Shared ReadOnly Property CodTributacaoMunicipio_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@CodTributacaoMunicipio_nfse", SqlDbType.VarChar, 20)
End Get
End Property

Public Shared ReadOnly Property NumGuia_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@NumGuia_nfse", SqlDbType.VarChar, 15)
End Get
End Property

Public Shared ReadOnly Property DataQuitacaoGuia_nfse() As Parameter
Get
	 ' DateTime carries both the date and the time.
	 Return UAUADODBUtil.CriaADODBAParameter("@DataQuitacaoGuia_nfse", SqlDbType.DateTime, 0)
End Get
End Property

Public Shared ReadOnly Property EmpresaNfSub_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@EmpresaNfSub_nfse", SqlDbType.SmallInt, 0)
End Get
End Property

Public Shared ReadOnly Property NumNfSub_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@NumNfSub_nfse", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property CEIObra_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@CEIObra_nfse", SqlDbType.VarChar, 20)
End Get
End Property

Public Shared ReadOnly Property CodigoART_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@CodigoART_nfse", SqlDbType.VarChar, 20)
End Get
End Property

Public Shared ReadOnly Property MatriculaObraPrefeitura_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@MatriculaObraPrefeitura_nfse", SqlDbType.VarChar, 20)
End Get
End Property

Public Shared ReadOnly Property AmbienteEmissao_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@AmbienteEmissao_nfse", SqlDbType.TinyInt, 0)
End Get
End Property

Public Shared ReadOnly Property ChaveNFSe_nfse() As Parameter
Get
	 ' VarChar length 50, the longest sized text parameter here.
	 Return UAUADODBUtil.CriaADODBAParameter("@ChaveNFSe_nfse", SqlDbType.VarChar, 50)
End Get
End Property

Public Shared ReadOnly Property ArquivoXML_nfse() As Parameter
Get
	 ' Text with Int32.MaxValue as its size gives the XML the largest length an
	 ' Int32 can express.
	 Return UAUADODBUtil.CriaADODBAParameter("@ArquivoXML_nfse", SqlDbType.Text, Int32.MaxValue)
End Get
End Property

Public Shared ReadOnly Property STCBS_nfse() As Parameter
Get
	 ' VarChar length 3.
	 Return UAUADODBUtil.CriaADODBAParameter("@STCBS_nfse", SqlDbType.VarChar, 3)
End Get
End Property

Public Shared ReadOnly Property NumSTCBS_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@NumSTCBS_nfse", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property ClassTribCBS_nfse() As Parameter
Get
	 ' VarChar length 6.
	 Return UAUADODBUtil.CriaADODBAParameter("@ClassTribCBS_nfse", SqlDbType.VarChar, 6)
End Get
End Property

Public Shared ReadOnly Property NumCTCBS_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@NumCTCBS_nfse", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property STCBSReg_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@STCBSReg_nfse", SqlDbType.VarChar, 3)
End Get
End Property

Public Shared ReadOnly Property NumSTCBSReg_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@NumSTCBSReg_nfse", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property ClassTribCBSReg_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@ClassTribCBSReg_nfse", SqlDbType.VarChar, 6)
End Get
End Property

Public Shared ReadOnly Property NumCTCBSReg_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@NumCTCBSReg_nfse", SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property CodigoTiop_nfse() As Parameter
Get
	 Return UAUADODBUtil.CriaADODBAParameter("@CodigoTiop_nfse", SqlDbType.VarChar, 6)
End Get
End Property

Public Shared ReadOnly Property TipoOperacao_nfse() As Parameter
Get
	 ' Last parameter, appended at the end by CreateParameters.
	 Return UAUADODBUtil.CriaADODBAParameter("@TipoOperacao_nfse", SqlDbType.TinyInt, 0)
End Get
End Property


End Class

#Region "Junção Tabelas"
''' <summary>
''' Wraps one JoinParameter that JoinsProxy looked up by alias, and gives typed, cached access to
''' join conditions on this table's columns.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class JoinClause

Public Sub New(ByVal JParameter As JoinParameter)
' The JoinParameter holds the conditions. This wrapper only caches references to them.
Me._joinparameter = JParameter
End Sub

Public ReadOnly Property TearOff As TearOffJoinParameter
Get
	If _tearOff Is Nothing Then
		' The tear-off is given the JoinParameter directly rather than this clause, because the
		' conditions are stored there.
		_tearOff = New TearOffJoinParameter(_joinparameter)
	End If

	Return _tearOff
End Get
End Property

Public Sub AddResultColumn(ByVal ColumnName As String)
' The column name is passed on as given. Nothing here checks it against ColumnNames.
_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

Public Sub ClearResultColumn()
' Clears the result columns on the JoinParameter. Join conditions are a separate collection and
' are not touched here.
_joinparameter.ClearResultColumnFromJoinedTable()
End Sub

''' <summary>
''' Protected, so only a derived join clause can drop the existing conditions.
''' </summary>
Protected Sub ClearJoinConditions()
' The dictionary and the 28 cached fields are cleared together. Clearing only the dictionary would
' let the cached properties return conditions that are no longer in it.
_joinparameter.JoinConditions.Clear()
_Empresa_nfse_J = Nothing
_NumNf_nfse_J = Nothing
_CodVerificacao_nfse_J = Nothing
_NaturezaOperacao_nfse_J = Nothing
_RegimeEspecialTributacao_nfse_J = Nothing
_OptanteSimplesNacional_nfse_J = Nothing
_IncetivadorCultural_nfse_J = Nothing
_CodTributacaoMunicipio_nfse_J = Nothing
_NumGuia_nfse_J = Nothing
_DataQuitacaoGuia_nfse_J = Nothing
_EmpresaNfSub_nfse_J = Nothing
_NumNfSub_nfse_J = Nothing
_CEIObra_nfse_J = Nothing
_CodigoART_nfse_J = Nothing
_MatriculaObraPrefeitura_nfse_J = Nothing
_AmbienteEmissao_nfse_J = Nothing
_ChaveNFSe_nfse_J = Nothing
_ArquivoXML_nfse_J = Nothing
_STCBS_nfse_J = Nothing
_NumSTCBS_nfse_J = Nothing
_ClassTribCBS_nfse_J = Nothing
_NumCTCBS_nfse_J = Nothing
_STCBSReg_nfse_J = Nothing
_NumSTCBSReg_nfse_J = Nothing
_ClassTribCBSReg_nfse_J = Nothing
_NumCTCBSReg_nfse_J = Nothing
_CodigoTiop_nfse_J = Nothing
_TipoOperacao_nfse_J = Nothing
End Sub

Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

Dim ColumnName As String
Dim jf As JoinCondition

If FromJoinClause Is Nothing Then
	' With no other join, the key is the bare column name, for example NumNf_nfse from
	' @NumNf_nfse.
	ColumnName = ColumnParameter.Name.Replace("@", "")
Else
	' With another join, the name is qualified by that join's alias, for example [N1].[NumNf_nfse]
	' for the alias N1.
	ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
End If

' An existing key returns the first condition stored under it, so the Operand of a later call for
' the same column and alias is ignored.
If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
	jf = _joinparameter.JoinConditions(ColumnName)
Else
	' The last argument is Nothing here, where the TearOff properties pass "NotaFiscalServElet".
	jf = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
	' Stored in the JoinParameter, so later JoinClause wrappers for the same alias find it.
	_joinparameter.AddJoinCondition(jf)
End If

Return jf

End Function

''' <summary>
''' Cached on top of the get-or-add in TearOff, so reads through one JoinClause return
''' the same object.
''' </summary>
Public ReadOnly Property Empresa_nfse() As JoinCondition
Get
	If _Empresa_nfse_J Is Nothing Then
		' TearOff.Empresa_nfse and AddJoinCondition(Nothing, Parameters.Empresa_nfse) use the same
		' key, Empresa_nfse, so whichever runs second gets the condition the first one added.
		_Empresa_nfse_J = TearOff.Empresa_nfse
	End If
	Return _Empresa_nfse_J
End Get
End Property

Public ReadOnly Property NumNf_nfse() As JoinCondition
Get
	If _NumNf_nfse_J Is Nothing Then
		' Cached per wrapper. A new wrapper from JoinsProxy starts with this field empty but finds
		' the stored condition through TearOff.
		_NumNf_nfse_J = TearOff.NumNf_nfse
	End If
	Return _NumNf_nfse_J
End Get
End Property

Public ReadOnly Property CodVerificacao_nfse() As JoinCondition
Get
	If _CodVerificacao_nfse_J Is Nothing Then
		_CodVerificacao_nfse_J = TearOff.CodVerificacao_nfse
	End If
	Return _CodVerificacao_nfse_J
End Get
End Property

Public ReadOnly Property NaturezaOperacao_nfse() As JoinCondition
Get
	If _NaturezaOperacao_nfse_J Is Nothing Then
		_NaturezaOperacao_nfse_J = TearOff.NaturezaOperacao_nfse
	End If
	Return _NaturezaOperacao_nfse_J
End Get
End Property

Public ReadOnly Property RegimeEspecialTributacao_nfse() As JoinCondition
Get
	If _RegimeEspecialTributacao_nfse_J Is Nothing Then
		_RegimeEspecialTributacao_nfse_J = TearOff.RegimeEspecialTributacao_nfse
	End If
	Return _RegimeEspecialTributacao_nfse_J
End Get
End Property

Public ReadOnly Property OptanteSimplesNacional_nfse() As JoinCondition
Get
	If _OptanteSimplesNacional_nfse_J Is Nothing Then
		_OptanteSimplesNacional_nfse_J = TearOff.OptanteSimplesNacional_nfse
	End If
	Return _OptanteSimplesNacional_nfse_J
End Get
End Property

Public ReadOnly Property IncetivadorCultural_nfse() As JoinCondition
Get
	If _IncetivadorCultural_nfse_J Is Nothing Then
		_IncetivadorCultural_nfse_J = TearOff.IncetivadorCultural_nfse
	End If
	Return _IncetivadorCultural_nfse_J
End Get
End Property

Public ReadOnly Property CodTributacaoMunicipio_nfse() As JoinCondition
Get
	If _CodTributacaoMunicipio_nfse_J Is Nothing Then
		_CodTributacaoMunicipio_nfse_J = TearOff.CodTributacaoMunicipio_nfse
	End If
	Return _CodTributacaoMunicipio_nfse_J
End Get
End Property

Public ReadOnly Property NumGuia_nfse() As JoinCondition
Get
	If _NumGuia_nfse_J Is Nothing Then
		_NumGuia_nfse_J = TearOff.NumGuia_nfse
	End If
	Return _NumGuia_nfse_J
End Get
End Property

Public ReadOnly Property DataQuitacaoGuia_nfse() As JoinCondition
Get
	If _DataQuitacaoGuia_nfse_J Is Nothing Then
		' Like every column here, the date has at most one condition per key in the JoinParameter.
		_DataQuitacaoGuia_nfse_J = TearOff.DataQuitacaoGuia_nfse
	End If
	Return _DataQuitacaoGuia_nfse_J
End Get
End Property

Public ReadOnly Property EmpresaNfSub_nfse() As JoinCondition
Get
	If _EmpresaNfSub_nfse_J Is Nothing Then
		_EmpresaNfSub_nfse_J = TearOff.EmpresaNfSub_nfse
	End If
	Return _EmpresaNfSub_nfse_J
End Get
End Property

Public ReadOnly Property NumNfSub_nfse() As JoinCondition
Get
	If _NumNfSub_nfse_J Is Nothing Then
		_NumNfSub_nfse_J = TearOff.NumNfSub_nfse
	End If
	Return _NumNfSub_nfse_J
End Get
End Property

Public ReadOnly Property CEIObra_nfse() As JoinCondition
Get
	If _CEIObra_nfse_J Is Nothing Then
		_CEIObra_nfse_J = TearOff.CEIObra_nfse
	End If
	Return _CEIObra_nfse_J
End Get
End Property

Public ReadOnly Property CodigoART_nfse() As JoinCondition
Get
	If _CodigoART_nfse_J Is Nothing Then
		_CodigoART_nfse_J = TearOff.CodigoART_nfse
	End If
	Return _CodigoART_nfse_J
End Get
End Property

Public ReadOnly Property MatriculaObraPrefeitura_nfse() As JoinCondition
Get
	If _MatriculaObraPrefeitura_nfse_J Is Nothing Then
		_MatriculaObraPrefeitura_nfse_J = TearOff.MatriculaObraPrefeitura_nfse
	End If
	Return _MatriculaObraPrefeitura_nfse_J
End Get
End Property

Public ReadOnly Property AmbienteEmissao_nfse() As JoinCondition
Get
	If _AmbienteEmissao_nfse_J Is Nothing Then
		_AmbienteEmissao_nfse_J = TearOff.AmbienteEmissao_nfse
	End If
	Return _AmbienteEmissao_nfse_J
End Get
End Property

Public ReadOnly Property ChaveNFSe_nfse() As JoinCondition
Get
	If _ChaveNFSe_nfse_J Is Nothing Then
		_ChaveNFSe_nfse_J = TearOff.ChaveNFSe_nfse
	End If
	Return _ChaveNFSe_nfse_J
End Get
End Property

Public ReadOnly Property ArquivoXML_nfse() As JoinCondition
Get
	If _ArquivoXML_nfse_J Is Nothing Then
		_ArquivoXML_nfse_J = TearOff.ArquivoXML_nfse
	End If
	Return _ArquivoXML_nfse_J
End Get
End Property

Public ReadOnly Property STCBS_nfse() As JoinCondition
Get
	If _STCBS_nfse_J Is Nothing Then
		_STCBS_nfse_J = TearOff.STCBS_nfse
	End If
	Return _STCBS_nfse_J
End Get
End Property

Public ReadOnly Property NumSTCBS_nfse() As JoinCondition
Get
	If _NumSTCBS_nfse_J Is Nothing Then
		_NumSTCBS_nfse_J = TearOff.NumSTCBS_nfse
	End If
	Return _NumSTCBS_nfse_J
End Get
End Property

Public ReadOnly Property ClassTribCBS_nfse() As JoinCondition
Get
	If _ClassTribCBS_nfse_J Is Nothing Then
		_ClassTribCBS_nfse_J = TearOff.ClassTribCBS_nfse
	End If
	Return _ClassTribCBS_nfse_J
End Get
End Property

Public ReadOnly Property NumCTCBS_nfse() As JoinCondition
Get
	If _NumCTCBS_nfse_J Is Nothing Then
		_NumCTCBS_nfse_J = TearOff.NumCTCBS_nfse
	End If
	Return _NumCTCBS_nfse_J
End Get
End Property

Public ReadOnly Property STCBSReg_nfse() As JoinCondition
Get
	If _STCBSReg_nfse_J Is Nothing Then
		_STCBSReg_nfse_J = TearOff.STCBSReg_nfse
	End If
	Return _STCBSReg_nfse_J
End Get
End Property

Public ReadOnly Property NumSTCBSReg_nfse() As JoinCondition
Get
	If _NumSTCBSReg_nfse_J Is Nothing Then
		_NumSTCBSReg_nfse_J = TearOff.NumSTCBSReg_nfse
	End If
	Return _NumSTCBSReg_nfse_J
End Get
End Property

Public ReadOnly Property ClassTribCBSReg_nfse() As JoinCondition
Get
	If _ClassTribCBSReg_nfse_J Is Nothing Then
		_ClassTribCBSReg_nfse_J = TearOff.ClassTribCBSReg_nfse
	End If
	Return _ClassTribCBSReg_nfse_J
End Get
End Property

Public ReadOnly Property NumCTCBSReg_nfse() As JoinCondition
Get
	If _NumCTCBSReg_nfse_J Is Nothing Then
		_NumCTCBSReg_nfse_J = TearOff.NumCTCBSReg_nfse
	End If
	Return _NumCTCBSReg_nfse_J
End Get
End Property

Public ReadOnly Property CodigoTiop_nfse() As JoinCondition
Get
	If _CodigoTiop_nfse_J Is Nothing Then
		_CodigoTiop_nfse_J = TearOff.CodigoTiop_nfse
	End If
	Return _CodigoTiop_nfse_J
End Get
End Property

Public ReadOnly Property TipoOperacao_nfse() As JoinCondition
Get
	If _TipoOperacao_nfse_J Is Nothing Then
		_TipoOperacao_nfse_J = TearOff.TipoOperacao_nfse
	End If
	Return _TipoOperacao_nfse_J
End Get
End Property

''' <summary>
''' These caches belong to one wrapper and are cleared by ClearJoinConditions.
''' </summary>
Private _Empresa_nfse_J As JoinCondition = Nothing
Private _NumNf_nfse_J As JoinCondition = Nothing
Private _CodVerificacao_nfse_J As JoinCondition = Nothing
Private _NaturezaOperacao_nfse_J As JoinCondition = Nothing
Private _RegimeEspecialTributacao_nfse_J As JoinCondition = Nothing
Private _OptanteSimplesNacional_nfse_J As JoinCondition = Nothing
Private _IncetivadorCultural_nfse_J As JoinCondition = Nothing
Private _CodTributacaoMunicipio_nfse_J As JoinCondition = Nothing
Private _NumGuia_nfse_J As JoinCondition = Nothing
Private _DataQuitacaoGuia_nfse_J As JoinCondition = Nothing
Private _EmpresaNfSub_nfse_J As JoinCondition = Nothing
Private _NumNfSub_nfse_J As JoinCondition = Nothing
Private _CEIObra_nfse_J As JoinCondition = Nothing
Private _CodigoART_nfse_J As JoinCondition = Nothing
Private _MatriculaObraPrefeitura_nfse_J As JoinCondition = Nothing
Private _AmbienteEmissao_nfse_J As JoinCondition = Nothing
Private _ChaveNFSe_nfse_J As JoinCondition = Nothing
Private _ArquivoXML_nfse_J As JoinCondition = Nothing
Private _STCBS_nfse_J As JoinCondition = Nothing
Private _NumSTCBS_nfse_J As JoinCondition = Nothing
Private _ClassTribCBS_nfse_J As JoinCondition = Nothing
Private _NumCTCBS_nfse_J As JoinCondition = Nothing
Private _STCBSReg_nfse_J As JoinCondition = Nothing
Private _NumSTCBSReg_nfse_J As JoinCondition = Nothing
Private _ClassTribCBSReg_nfse_J As JoinCondition = Nothing
Private _NumCTCBSReg_nfse_J As JoinCondition = Nothing
Private _CodigoTiop_nfse_J As JoinCondition = Nothing
Private _TipoOperacao_nfse_J As JoinCondition = Nothing

''' <summary>
''' Shared with the tear-off. Every condition lives in its JoinConditions dictionary.
''' </summary>
Private _joinparameter As JoinParameter
''' <summary>
''' Created on first use of TearOff.
''' </summary>
Private _tearOff As TearOffJoinParameter

#Region "TearOff's"
''' <summary>
''' Unlike the where and aggregate tear-offs, each property here gets or adds, so repeated reads
''' never duplicate a condition.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class TearOffJoinParameter

Public Sub New(ByVal clause As JoinParameter)
	Me._clause = clause
End Sub

Public ReadOnly Property Empresa_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		' The key is the bare column constant, the same key that AddJoinCondition builds when it
		' has no other join.
		If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.Empresa_nfse)
		Else
			' The last argument is the same text as the QuerySource set in the entity's
			' constructor.
			jf = New JoinCondition(ColumnNames.Empresa_nfse, Parameters.Empresa_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			' Added to the JoinParameter, where later lookups by the same key find it.
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property NumNf_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.NumNf_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.NumNf_nfse)
		Else
			jf = New JoinCondition(ColumnNames.NumNf_nfse, Parameters.NumNf_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property CodVerificacao_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.CodVerificacao_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.CodVerificacao_nfse)
		Else
			jf = New JoinCondition(ColumnNames.CodVerificacao_nfse, Parameters.CodVerificacao_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property NaturezaOperacao_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.NaturezaOperacao_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.NaturezaOperacao_nfse)
		Else
			jf = New JoinCondition(ColumnNames.NaturezaOperacao_nfse, Parameters.NaturezaOperacao_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property RegimeEspecialTributacao_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.RegimeEspecialTributacao_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.RegimeEspecialTributacao_nfse)
		Else
			jf = New JoinCondition(ColumnNames.RegimeEspecialTributacao_nfse, Parameters.RegimeEspecialTributacao_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property OptanteSimplesNacional_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.OptanteSimplesNacional_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.OptanteSimplesNacional_nfse)
		Else
			jf = New JoinCondition(ColumnNames.OptanteSimplesNacional_nfse, Parameters.OptanteSimplesNacional_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property IncetivadorCultural_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.IncetivadorCultural_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.IncetivadorCultural_nfse)
		Else
			jf = New JoinCondition(ColumnNames.IncetivadorCultural_nfse, Parameters.IncetivadorCultural_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property CodTributacaoMunicipio_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.CodTributacaoMunicipio_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.CodTributacaoMunicipio_nfse)
		Else
			jf = New JoinCondition(ColumnNames.CodTributacaoMunicipio_nfse, Parameters.CodTributacaoMunicipio_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property NumGuia_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.NumGuia_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.NumGuia_nfse)
		Else
			jf = New JoinCondition(ColumnNames.NumGuia_nfse, Parameters.NumGuia_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property DataQuitacaoGuia_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.DataQuitacaoGuia_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.DataQuitacaoGuia_nfse)
		Else
			jf = New JoinCondition(ColumnNames.DataQuitacaoGuia_nfse, Parameters.DataQuitacaoGuia_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property EmpresaNfSub_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaNfSub_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.EmpresaNfSub_nfse)
		Else
			jf = New JoinCondition(ColumnNames.EmpresaNfSub_nfse, Parameters.EmpresaNfSub_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property NumNfSub_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.NumNfSub_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.NumNfSub_nfse)
		Else
			jf = New JoinCondition(ColumnNames.NumNfSub_nfse, Parameters.NumNfSub_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property CEIObra_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.CEIObra_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.CEIObra_nfse)
		Else
			jf = New JoinCondition(ColumnNames.CEIObra_nfse, Parameters.CEIObra_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property CodigoART_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.CodigoART_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.CodigoART_nfse)
		Else
			jf = New JoinCondition(ColumnNames.CodigoART_nfse, Parameters.CodigoART_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property MatriculaObraPrefeitura_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.MatriculaObraPrefeitura_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.MatriculaObraPrefeitura_nfse)
		Else
			jf = New JoinCondition(ColumnNames.MatriculaObraPrefeitura_nfse, Parameters.MatriculaObraPrefeitura_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property AmbienteEmissao_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.AmbienteEmissao_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.AmbienteEmissao_nfse)
		Else
			jf = New JoinCondition(ColumnNames.AmbienteEmissao_nfse, Parameters.AmbienteEmissao_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property ChaveNFSe_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.ChaveNFSe_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.ChaveNFSe_nfse)
		Else
			jf = New JoinCondition(ColumnNames.ChaveNFSe_nfse, Parameters.ChaveNFSe_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property ArquivoXML_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.ArquivoXML_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.ArquivoXML_nfse)
		Else
			jf = New JoinCondition(ColumnNames.ArquivoXML_nfse, Parameters.ArquivoXML_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property STCBS_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.STCBS_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.STCBS_nfse)
		Else
			jf = New JoinCondition(ColumnNames.STCBS_nfse, Parameters.STCBS_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property NumSTCBS_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.NumSTCBS_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.NumSTCBS_nfse)
		Else
			jf = New JoinCondition(ColumnNames.NumSTCBS_nfse, Parameters.NumSTCBS_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property ClassTribCBS_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.ClassTribCBS_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.ClassTribCBS_nfse)
		Else
			jf = New JoinCondition(ColumnNames.ClassTribCBS_nfse, Parameters.ClassTribCBS_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property NumCTCBS_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.NumCTCBS_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.NumCTCBS_nfse)
		Else
			jf = New JoinCondition(ColumnNames.NumCTCBS_nfse, Parameters.NumCTCBS_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property STCBSReg_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.STCBSReg_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.STCBSReg_nfse)
		Else
			jf = New JoinCondition(ColumnNames.STCBSReg_nfse, Parameters.STCBSReg_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property NumSTCBSReg_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.NumSTCBSReg_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.NumSTCBSReg_nfse)
		Else
			jf = New JoinCondition(ColumnNames.NumSTCBSReg_nfse, Parameters.NumSTCBSReg_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property ClassTribCBSReg_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.ClassTribCBSReg_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.ClassTribCBSReg_nfse)
		Else
			jf = New JoinCondition(ColumnNames.ClassTribCBSReg_nfse, Parameters.ClassTribCBSReg_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property NumCTCBSReg_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.NumCTCBSReg_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.NumCTCBSReg_nfse)
		Else
			jf = New JoinCondition(ColumnNames.NumCTCBSReg_nfse, Parameters.NumCTCBSReg_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property CodigoTiop_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.CodigoTiop_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.CodigoTiop_nfse)
		Else
			jf = New JoinCondition(ColumnNames.CodigoTiop_nfse, Parameters.CodigoTiop_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property

Public ReadOnly Property TipoOperacao_nfse() As JoinCondition
	Get
		Dim jf As JoinCondition
		If _clause.JoinConditions.ContainsKey(ColumnNames.TipoOperacao_nfse) Then
			jf = _clause.JoinConditions(ColumnNames.TipoOperacao_nfse)
		Else
			jf = New JoinCondition(ColumnNames.TipoOperacao_nfse, Parameters.TipoOperacao_nfse, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalServElet")
			_clause.AddJoinCondition(jf)
		End If
		Return jf
	End Get
End Property


''' <summary>
''' The JoinParameter whose JoinConditions dictionary every property here reads and writes.
''' </summary>
Private _clause as JoinParameter
End Class
#End Region

End Class

''' <summary>
''' The list of joins that the entity's Joins property hands to the Query, indexed by alias through
''' the default Item.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class JoinsProxy
Inherits ListJoinsParameter

''' <summary>
''' Returns Nothing for an alias that is not yet in the list. Each read wraps the stored
''' JoinParameter in a new JoinClause, so that wrapper's cached conditions last only as
''' long as the wrapper. The conditions themselves are kept in the JoinParameter.
''' </summary>
Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
Get
	' Contains checks the alias first, so an unknown alias returns Nothing instead of reaching the
	' base indexer.
	If MyBase.Contains(JoinedAlias) Then
		' A new JoinClause is made on each read. For example, reading Joins("N1").Empresa_nfse
		' twice goes through two wrappers but returns one condition, because the TearOff
		' get-or-add finds it by key.
		Return New JoinClause(MyBase.Item(JoinedAlias))
	Else
		Return Nothing
	End If
End Get
End Property
End Class

#End Region

''' <summary>
''' COM-visible copy of ColumnNames. The constants live in a class marked ComVisible(False),
''' so COM clients read them through these properties instead.
''' </summary>
<ComClass()> _
Public Class NotaFiscalServEletColumnNames

Public ReadOnly Property Empresa_nfse() As String
Get
	' Returns the constant, so COM callers and .NET callers see the same text.
	Return _NotaFiscalServElet.ColumnNames.Empresa_nfse
End Get
End Property

Public ReadOnly Property NumNf_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.NumNf_nfse
End Get
End Property

Public ReadOnly Property CodVerificacao_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.CodVerificacao_nfse
End Get
End Property

Public ReadOnly Property NaturezaOperacao_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.NaturezaOperacao_nfse
End Get
End Property

Public ReadOnly Property RegimeEspecialTributacao_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.RegimeEspecialTributacao_nfse
End Get
End Property

Public ReadOnly Property OptanteSimplesNacional_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.OptanteSimplesNacional_nfse
End Get
End Property

Public ReadOnly Property IncetivadorCultural_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.IncetivadorCultural_nfse
End Get
End Property

Public ReadOnly Property CodTributacaoMunicipio_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.CodTributacaoMunicipio_nfse
End Get
End Property

Public ReadOnly Property NumGuia_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.NumGuia_nfse
End Get
End Property

Public ReadOnly Property DataQuitacaoGuia_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.DataQuitacaoGuia_nfse
End Get
End Property

Public ReadOnly Property EmpresaNfSub_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.EmpresaNfSub_nfse
End Get
End Property

Public ReadOnly Property NumNfSub_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.NumNfSub_nfse
End Get
End Property

Public ReadOnly Property CEIObra_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.CEIObra_nfse
End Get
End Property

Public ReadOnly Property CodigoART_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.CodigoART_nfse
End Get
End Property

Public ReadOnly Property MatriculaObraPrefeitura_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.MatriculaObraPrefeitura_nfse
End Get
End Property

Public ReadOnly Property AmbienteEmissao_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.AmbienteEmissao_nfse
End Get
End Property

Public ReadOnly Property ChaveNFSe_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.ChaveNFSe_nfse
End Get
End Property

Public ReadOnly Property ArquivoXML_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.ArquivoXML_nfse
End Get
End Property

Public ReadOnly Property STCBS_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.STCBS_nfse
End Get
End Property

Public ReadOnly Property NumSTCBS_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.NumSTCBS_nfse
End Get
End Property

Public ReadOnly Property ClassTribCBS_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.ClassTribCBS_nfse
End Get
End Property

Public ReadOnly Property NumCTCBS_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.NumCTCBS_nfse
End Get
End Property

Public ReadOnly Property STCBSReg_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.STCBSReg_nfse
End Get
End Property

Public ReadOnly Property NumSTCBSReg_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.NumSTCBSReg_nfse
End Get
End Property

Public ReadOnly Property ClassTribCBSReg_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.ClassTribCBSReg_nfse
End Get
End Property

Public ReadOnly Property NumCTCBSReg_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.NumCTCBSReg_nfse
End Get
End Property

Public ReadOnly Property CodigoTiop_nfse() As String
Get
	Return _NotaFiscalServElet.ColumnNames.CodigoTiop_nfse
End Get
End Property

Public ReadOnly Property TipoOperacao_nfse() As String
Get
	' Last of the 28 names, in the same order as ColumnNames.
	Return _NotaFiscalServElet.ColumnNames.TipoOperacao_nfse
End Get
End Property
End Class

End Class
