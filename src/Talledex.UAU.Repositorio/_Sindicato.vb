' Maps the Sindicato table onto a typed data-access entity built on UAU.DAL.SqlClientEntity, meant
' to be used through a subclass because the class is MustInherit and Partial. The constructor sets
' QuerySource to the table name, and LoadAll and LoadByPrimaryKey use that name to build SELECT
' statements that they pass to the base LoadFromSql. After a load, each typed property reads or
' writes one column of the current row by handing the shared fields object and the column name to
' GetField, then calling the base getter or setter for that column's type. The s_ properties
' expose three of those columns as text, where empty text means a database null.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL

Imports UAUADODB

'<summary>
'	Esta é uma classe de acesso a dados. Foi gerado usando as classes UAU.DAL.SqlClientEntity e UAU.DAL.SqlClientEntities
'</summary>
Partial Public MustInherit Class _Sindicato
	Inherits UAU.DAL.SqlClientEntity

	''' <summary>
	''' One MyFields instance per entity. Every property passes its member here to GetField together
	''' with the matching column name, so a new column needs both a MyFields member and a GetField
	''' call that uses the same name.
	''' </summary>
	Private fields As MyFields = New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

#Region "Construtores com Inicialização Padrão"

	Public Sub New() 
		' QuerySource holds the table name that both load methods put into their SQL, so it must
		' be set before either of them is called. A subclass that calls this constructor gets
		' "Sindicato" unless it assigns another name afterwards.
		Me.QuerySource = "Sindicato"
	End Sub

#End Region

#Region "AddNew"
   ''' <summary>
   ''' Only forwards to the base, so a new row gets exactly the base behaviour. Subclasses can
   ''' override this again to run their own steps around MyBase.AddNew.
   ''' </summary>
   Public Overrides Sub AddNew()
       MyBase.AddNew()
   End Sub
#End Region

#Region "LoadAll"

Public Function LoadAll() As Boolean
	' With the name set in the constructor, this sends the statement SELECT * FROM Sindicato, with
	' the table name unbracketed, unlike the query in LoadByPrimaryKey. The Boolean is whatever
	' LoadFromSql returns, passed through unchanged.
	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
End Function

#End Region	

#Region "LoadByPrimaryKey"

''' <summary>
''' Builds a parameterised single-row query. The key value goes into the parms dictionary and not
''' into the SQL text, and both the text and the dictionary go to LoadFromSql.
''' </summary>
Public Overridable Function LoadByPrimaryKey(CodPes_Sind As Int32) As Boolean
	Dim parms As ListDictionary = New ListDictionary()
	Dim where As String = ""

	' The dictionary holds exactly one entry, keyed by the CodPes_Sind parameter. For example,
	' LoadByPrimaryKey(12) adds that key with the value 12.
	parms.Add(_Sindicato.Parameters.CodPes_Sind, CodPes_Sind)
	
	' The helper builds its text from parms, and that text goes at the very start of the
	' statement, ahead of the SELECT. If parms changed after this call, the text and the values
	' passed to LoadFromSql would no longer agree.
	Dim strCriaParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
	' Here the table name is wrapped in brackets, and the statement text at this point ends with
	' the WHERE keyword.
	strCriaParametros = strCriaParametros & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where
	
	where = MyBase.GetWherePrimaryKey()
			 
	' The final statement is the parameter text, then SELECT * FROM [Sindicato] WHERE, then the
	' primary-key condition that GetWherePrimaryKey returned. That condition is fetched only after
	' the line above has run and is appended here, so it closes the statement. parms goes along so
	' the key value reaches the query.
	Return MyBase.LoadFromSql(strCriaParametros + where, parms)
End Function

#End Region

#Region "ColumnNames" 

   ''' <summary>
   ''' Creates the SindicatoColumnNames object lazily on the first call, and each later call on the
   ''' same entity returns that same instance.
   ''' </summary>
   Public Function ColumnNamesCOM() As SindicatoColumnNames
       If _SindicatoColumnNames Is Nothing Then
           _SindicatoColumnNames = New SindicatoColumnNames()
       End If

       Return _SindicatoColumnNames
   End Function

''' <summary>
''' Starts as Nothing. It is filled only by ColumnNamesCOM and is never reset in this class.
''' </summary>
Private _SindicatoColumnNames As SindicatoColumnNames


#End Region	

#Region "Properties Functions"

#Region "CodPes_Sind"	

''' <summary>
''' Holds the value used by LoadByPrimaryKey. Setting it changes the loaded row's column only, not
''' the key that was used to load the row.
''' </summary>
Public Overridable Property CodPes_Sind As Int32
	Get
		' GetField receives both the MyFields member and the literal column name. The literal must
		' match the column exactly, or the lookup targets a different column.
		Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_Sind, "CodPes_Sind"))
	End Get
	Set(value As Int32)
		' The value reaches the row through the base SetInteger. The Int32 type limits it to
		' -2147483648 through 2147483647.
		MyBase.SetInteger(MyBase.GetField(fields.CodPes_Sind, "CodPes_Sind"), value)
	End Set
End Property

#End Region	

#Region "CodigoSind_Sind"	

''' <summary>
''' String column read and written through the base GetString and SetString. The s_CodigoSind_Sind
''' wrapper below adds the null-as-empty handling.
''' </summary>
Public Overridable Property CodigoSind_Sind As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.CodigoSind_Sind, "CodigoSind_Sind"))
	End Get
	Set(value As String)
		MyBase.SetString(MyBase.GetField(fields.CodigoSind_Sind, "CodigoSind_Sind"), value)
	End Set
End Property

#End Region	

#Region "NumMeses_Sin"	

''' <summary>
''' Int16 column, spelled NumMeses_Sin without the final d that the other columns carry. The name
''' must stay as it is because it is passed verbatim to GetField. Values are limited to -32768
''' through 32767.
''' </summary>
Public Overridable Property NumMeses_Sin As Int16
	Get
		Return MyBase.GetShort(MyBase.GetField(fields.NumMeses_Sin, "NumMeses_Sin"))
	End Get
	Set(value As Int16)
		MyBase.SetShort(MyBase.GetField(fields.NumMeses_Sin, "NumMeses_Sin"), value)
	End Set
End Property

#End Region	

#Region "NumMesesMaior_Sind"	

''' <summary>
''' Int16 column, so assigning a wider integer such as 40000 raises an OverflowException under
''' Visual Basic's default checked conversion before the setter runs.
''' </summary>
Public Overridable Property NumMesesMaior_Sind As Int16
	Get
		Return MyBase.GetShort(MyBase.GetField(fields.NumMesesMaior_Sind, "NumMesesMaior_Sind"))
	End Get
	Set(value As Int16)
		MyBase.SetShort(MyBase.GetField(fields.NumMesesMaior_Sind, "NumMesesMaior_Sind"), value)
	End Set
End Property

#End Region	

#Region "PorcValeTrans_Sind"	

''' <summary>
''' Double column stored through SetDouble. No scaling or rounding happens in this class, so the
''' value stored is exactly the value assigned.
''' </summary>
Public Overridable Property PorcValeTrans_Sind As double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.PorcValeTrans_Sind, "PorcValeTrans_Sind"))
	End Get
	Set(value As double)
		MyBase.SetDouble(MyBase.GetField(fields.PorcValeTrans_Sind, "PorcValeTrans_Sind"), value)
	End Set
End Property

#End Region	

#Region "MaiorRemun_Sind"	

''' <summary>
''' Byte columns such as this one accept only 0 through 255. A conversion from a larger integer, for
''' example 256, fails before SetByte is reached.
''' </summary>
Public Overridable Property MaiorRemun_Sind As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.MaiorRemun_Sind, "MaiorRemun_Sind"))
	End Get
	Set(value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.MaiorRemun_Sind, "MaiorRemun_Sind"), value)
	End Set
End Property

#End Region	

#Region "UsrCad_Sind"	

Public Overridable Property UsrCad_Sind As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Sind, "UsrCad_Sind"))
	End Get
	Set(value As String)
		MyBase.SetString(MyBase.GetField(fields.UsrCad_Sind, "UsrCad_Sind"), value)
	End Set
End Property

#End Region	

#Region "DataCad_Sind"	

''' <summary>
''' Date column read with GetDateTime. This class does not handle nulls for it, because only three
''' columns have s_ wrappers.
''' </summary>
Public Overridable Property DataCad_Sind As Date
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Sind, "DataCad_Sind"))
	End Get
	Set(value As Date)
		MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Sind, "DataCad_Sind"), value)
	End Set
End Property

#End Region	

#Region "Anexos_Sind"	

Public Overridable Property Anexos_Sind As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Sind, "Anexos_Sind"))
	End Get
	Set(value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.Anexos_Sind, "Anexos_Sind"), value)
	End Set
End Property

#End Region	

#Region "PorcAssist_Sind"	

Public Overridable Property PorcAssist_Sind As double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.PorcAssist_Sind, "PorcAssist_Sind"))
	End Get
	Set(value As double)
		MyBase.SetDouble(MyBase.GetField(fields.PorcAssist_Sind, "PorcAssist_Sind"), value)
	End Set
End Property

#End Region	

#Region "TodosMesesFer_Sind"	

''' <summary>
''' Boolean columns go through GetBoolean and SetBoolean. Any mapping between the stored form and
''' True or False happens in the base class, not here.
''' </summary>
Public Overridable Property TodosMesesFer_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.TodosMesesFer_Sind, "TodosMesesFer_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.TodosMesesFer_Sind, "TodosMesesFer_Sind"), value)
	End Set
End Property

#End Region	

#Region "CalcSobreAqFer_Sind"	

Public Overridable Property CalcSobreAqFer_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.CalcSobreAqFer_Sind, "CalcSobreAqFer_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.CalcSobreAqFer_Sind, "CalcSobreAqFer_Sind"), value)
	End Set
End Property

#End Region	

#Region "AbonoAssid_Sind"	

Public Overridable Property AbonoAssid_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.AbonoAssid_Sind, "AbonoAssid_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.AbonoAssid_Sind, "AbonoAssid_Sind"), value)
	End Set
End Property

#End Region	

#Region "MaiorRemHoraExt_Sind"	

Public Overridable Property MaiorRemHoraExt_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.MaiorRemHoraExt_Sind, "MaiorRemHoraExt_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.MaiorRemHoraExt_Sind, "MaiorRemHoraExt_Sind"), value)
	End Set
End Property

#End Region	

#Region "PorcFatorDSR_Sind"	

Public Overridable Property PorcFatorDSR_Sind As double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.PorcFatorDSR_Sind, "PorcFatorDSR_Sind"))
	End Get
	Set(value As double)
		MyBase.SetDouble(MyBase.GetField(fields.PorcFatorDSR_Sind, "PorcFatorDSR_Sind"), value)
	End Set
End Property

#End Region	

#Region "DataDissidio_Sind"	

''' <summary>
''' Date column with the same typed access as DataCad_Sind and no text form.
''' </summary>
Public Overridable Property DataDissidio_Sind As Date
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataDissidio_Sind, "DataDissidio_Sind"))
	End Get
	Set(value As Date)
		MyBase.SetDateTime(MyBase.GetField(fields.DataDissidio_Sind, "DataDissidio_Sind"), value)
	End Set
End Property

#End Region	

#Region "Tarefa_Sind"	

''' <summary>
''' Byte column. Like the other Byte columns, it holds only 0 through 255.
''' </summary>
Public Overridable Property Tarefa_Sind As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.Tarefa_Sind, "Tarefa_Sind"))
	End Get
	Set(value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.Tarefa_Sind, "Tarefa_Sind"), value)
	End Set
End Property

#End Region	

#Region "AssidHoraExt_Sind"	

Public Overridable Property AssidHoraExt_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.AssidHoraExt_Sind, "AssidHoraExt_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.AssidHoraExt_Sind, "AssidHoraExt_Sind"), value)
	End Set
End Property

#End Region	

#Region "PericulHoraExt_Sind"	

Public Overridable Property PericulHoraExt_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.PericulHoraExt_Sind, "PericulHoraExt_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.PericulHoraExt_Sind, "PericulHoraExt_Sind"), value)
	End Set
End Property

#End Region	

#Region "InsalubHoraExt_Sind"	

Public Overridable Property InsalubHoraExt_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.InsalubHoraExt_Sind, "InsalubHoraExt_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.InsalubHoraExt_Sind, "InsalubHoraExt_Sind"), value)
	End Set
End Property

#End Region	

#Region "PorcReducaoValeTrans_Sind"	

Public Overridable Property PorcReducaoValeTrans_Sind As double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.PorcReducaoValeTrans_Sind, "PorcReducaoValeTrans_Sind"))
	End Get
	Set(value As double)
		MyBase.SetDouble(MyBase.GetField(fields.PorcReducaoValeTrans_Sind, "PorcReducaoValeTrans_Sind"), value)
	End Set
End Property

#End Region	

#Region "TempoCompletado_Sind"	

Public Overridable Property TempoCompletado_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.TempoCompletado_Sind, "TempoCompletado_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.TempoCompletado_Sind, "TempoCompletado_Sind"), value)
	End Set
End Property

#End Region	

#Region "QtdeAnoAvisoPrevio_Sind"	

''' <summary>
''' Byte column, so it cannot hold more than 255.
''' </summary>
Public Overridable Property QtdeAnoAvisoPrevio_Sind As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.QtdeAnoAvisoPrevio_Sind, "QtdeAnoAvisoPrevio_Sind"))
	End Get
	Set(value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.QtdeAnoAvisoPrevio_Sind, "QtdeAnoAvisoPrevio_Sind"), value)
	End Set
End Property

#End Region	

#Region "QtdeHorasDia_Sind"	

''' <summary>
''' Double columns keep fractional values. Assigning 7.5 to this property, for example, stores 7.5
''' unchanged.
''' </summary>
Public Overridable Property QtdeHorasDia_Sind As double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.QtdeHorasDia_Sind, "QtdeHorasDia_Sind"))
	End Get
	Set(value As double)
		MyBase.SetDouble(MyBase.GetField(fields.QtdeHorasDia_Sind, "QtdeHorasDia_Sind"), value)
	End Set
End Property

#End Region	

#Region "QtdeHorasMensal_Sind"	

Public Overridable Property QtdeHorasMensal_Sind As double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.QtdeHorasMensal_Sind, "QtdeHorasMensal_Sind"))
	End Get
	Set(value As double)
		MyBase.SetDouble(MyBase.GetField(fields.QtdeHorasMensal_Sind, "QtdeHorasMensal_Sind"), value)
	End Set
End Property

#End Region	

#Region "UsrAlt_Sind"	

Public Overridable Property UsrAlt_Sind As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Sind, "UsrAlt_Sind"))
	End Get
	Set(value As String)
		MyBase.SetString(MyBase.GetField(fields.UsrAlt_Sind, "UsrAlt_Sind"), value)
	End Set
End Property

#End Region	

#Region "DataAlt_Sind"	

Public Overridable Property DataAlt_Sind As Date
	Get
		Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Sind, "DataAlt_Sind"))
	End Get
	Set(value As Date)
		MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Sind, "DataAlt_Sind"), value)
	End Set
End Property

#End Region	

#Region "AvisoPrevioNovo_Sind"	

Public Overridable Property AvisoPrevioNovo_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.AvisoPrevioNovo_Sind, "AvisoPrevioNovo_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.AvisoPrevioNovo_Sind, "AvisoPrevioNovo_Sind"), value)
	End Set
End Property

#End Region	

#Region "AvisoPrevioDia_Sind"	

Public Overridable Property AvisoPrevioDia_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.AvisoPrevioDia_Sind, "AvisoPrevioDia_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.AvisoPrevioDia_Sind, "AvisoPrevioDia_Sind"), value)
	End Set
End Property

#End Region	

#Region "AvisoPrevioIndeniz_Sind"	

Public Overridable Property AvisoPrevioIndeniz_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.AvisoPrevioIndeniz_Sind, "AvisoPrevioIndeniz_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.AvisoPrevioIndeniz_Sind, "AvisoPrevioIndeniz_Sind"), value)
	End Set
End Property

#End Region	

#Region "AvisoPrevioCompoeInd_Sind"	

Public Overridable Property AvisoPrevioCompoeInd_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.AvisoPrevioCompoeInd_Sind, "AvisoPrevioCompoeInd_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.AvisoPrevioCompoeInd_Sind, "AvisoPrevioCompoeInd_Sind"), value)
	End Set
End Property

#End Region	

#Region "FeriasConvencao_Sind"	

Public Overridable Property FeriasConvencao_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.FeriasConvencao_Sind, "FeriasConvencao_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.FeriasConvencao_Sind, "FeriasConvencao_Sind"), value)
	End Set
End Property

#End Region	

#Region "FolhaLicenca_Sind"	

Public Overridable Property FolhaLicenca_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.FolhaLicenca_Sind, "FolhaLicenca_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.FolhaLicenca_Sind, "FolhaLicenca_Sind"), value)
	End Set
End Property

#End Region	

#Region "ParametroQtde_Sind"	

Public Overridable Property ParametroQtde_Sind As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.ParametroQtde_Sind, "ParametroQtde_Sind"))
	End Get
	Set(value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.ParametroQtde_Sind, "ParametroQtde_Sind"), value)
	End Set
End Property

#End Region	

#Region "TrctPortaria_Sind"	

Public Overridable Property TrctPortaria_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.TrctPortaria_Sind, "TrctPortaria_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.TrctPortaria_Sind, "TrctPortaria_Sind"), value)
	End Set
End Property

#End Region	

#Region "MediaHoraExtraQtde_Sind"	

Public Overridable Property MediaHoraExtraQtde_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.MediaHoraExtraQtde_Sind, "MediaHoraExtraQtde_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.MediaHoraExtraQtde_Sind, "MediaHoraExtraQtde_Sind"), value)
	End Set
End Property

#End Region	

#Region "MediasAvisoPrevioSeparado_Sind"	

Public Overridable Property MediasAvisoPrevioSeparado_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.MediasAvisoPrevioSeparado_Sind, "MediasAvisoPrevioSeparado_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.MediasAvisoPrevioSeparado_Sind, "MediasAvisoPrevioSeparado_Sind"), value)
	End Set
End Property

#End Region	

#Region "QtdeMesesAvisoPrevio_Sind"	

''' <summary>
''' Double column, unlike QtdeAnoAvisoPrevio_Sind, which is a Byte. Fractional values such as 1.5
''' are kept.
''' </summary>
Public Overridable Property QtdeMesesAvisoPrevio_Sind As double
	Get
		Return MyBase.GetDouble(MyBase.GetField(fields.QtdeMesesAvisoPrevio_Sind, "QtdeMesesAvisoPrevio_Sind"))
	End Get
	Set(value As double)
		MyBase.SetDouble(MyBase.GetField(fields.QtdeMesesAvisoPrevio_Sind, "QtdeMesesAvisoPrevio_Sind"), value)
	End Set
End Property

#End Region	

#Region "TarefaBaseHoraExtra_Sind"	

Public Overridable Property TarefaBaseHoraExtra_Sind As Byte
	Get
		Return MyBase.GetByte(MyBase.GetField(fields.TarefaBaseHoraExtra_Sind, "TarefaBaseHoraExtra_Sind"))
	End Get
	Set(value As Byte)
		MyBase.SetByte(MyBase.GetField(fields.TarefaBaseHoraExtra_Sind, "TarefaBaseHoraExtra_Sind"), value)
	End Set
End Property

#End Region	

#Region "AvisoIndenizIntegralAcordo_Sind"	

Public Overridable Property AvisoIndenizIntegralAcordo_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.AvisoIndenizIntegralAcordo_Sind, "AvisoIndenizIntegralAcordo_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.AvisoIndenizIntegralAcordo_Sind, "AvisoIndenizIntegralAcordo_Sind"), value)
	End Set
End Property

#End Region	

#Region "RemuneracaoUmTercoFer_Sind"	

Public Overridable Property RemuneracaoUmTercoFer_Sind As Boolean
	Get
		Return MyBase.GetBoolean(MyBase.GetField(fields.RemuneracaoUmTercoFer_Sind, "RemuneracaoUmTercoFer_Sind"))
	End Get
	Set(value As Boolean)
		MyBase.SetBoolean(MyBase.GetField(fields.RemuneracaoUmTercoFer_Sind, "RemuneracaoUmTercoFer_Sind"), value)
	End Set
End Property

#End Region	


#End Region  	

#Region "String Properties" 

   ''' <summary>
   ''' Text form of CodPes_Sind. It reads null as empty text and turns empty text back into null.
   ''' </summary>
   Public Overridable Property s_CodPes_Sind As String
       Get
           ' The null check comes first, so the typed getter is never asked to read a null
           ' CodPes_Sind through this property.
           If MyBase.IsColumnNull("CodPes_Sind") Then
               Return String.Empty
           Else
               ' A non-null value is returned as the text that GetIntegerAsString produces from
               ' the field.
               Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_Sind, "CodPes_Sind"))
           End If
       End Get
       Set(value As String)
           ' Visual Basic's = on strings treats Nothing as equal to String.Empty, so assigning
           ' either one sets the column to null instead of converting it.
           If String.Empty = value Then
               MyBase.SetColumnNull("CodPes_Sind")
           Else
               ' The text is converted by SetIntegerAsString and then assigned through the typed
               ' CodPes_Sind property, so it follows the same SetInteger path as a direct
               ' assignment.
               Me.CodPes_Sind = MyBase.SetIntegerAsString(value)
           End If
       End Set
   End Property

   ''' <summary>
   ''' Same null-as-empty contract as s_CodPes_Sind, applied to the string column CodigoSind_Sind.
   ''' </summary>
   Public Overridable Property s_CodigoSind_Sind As String
       Get
           If MyBase.IsColumnNull("CodigoSind_Sind") Then
               Return String.Empty
           Else
               ' For a non-null value, the stored string is returned through GetStringAsString.
               Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoSind_Sind, "CodigoSind_Sind"))
           End If
       End Get
       Set(value As String)
           ' An empty string or Nothing sets the column to null, so it cannot store empty text
           ' through this property. Empty text can still be written through CodigoSind_Sind
           ' directly.
           If String.Empty = value Then
               MyBase.SetColumnNull("CodigoSind_Sind")
           Else
               Me.CodigoSind_Sind = MyBase.SetStringAsString(value)
           End If
       End Set
   End Property

   ''' <summary>
   ''' Text form of the Int16 column NumMeses_Sin, using the same empty-means-null rule as the other
   ''' s_ properties.
   ''' </summary>
   Public Overridable Property s_NumMeses_Sin As String
       Get
           If MyBase.IsColumnNull("NumMeses_Sin") Then
               Return String.Empty
           Else
               ' GetShortAsString turns the non-null Int16 into its text form.
               Return MyBase.GetShortAsString(MyBase.GetField(fields.NumMeses_Sin, "NumMeses_Sin"))
           End If
       End Get
       Set(value As String)
           If String.Empty = value Then
               MyBase.SetColumnNull("NumMeses_Sin")
           Else
               ' The converted value goes through the typed NumMeses_Sin setter, so the Int16
               ' range still applies. For example, text for 40000 cannot end up in this column.
               Me.NumMeses_Sin = MyBase.SetShortAsString(value)
           End If
       End Set
   End Property

#End Region  

End Class
