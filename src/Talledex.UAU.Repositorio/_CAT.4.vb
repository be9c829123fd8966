' Maps the columns of one table for a SqlClientEntity subclass in three parallel forms.
' CATColumnNames exposes the column-name strings to COM, Parameters builds typed ADODB parameters,
' and GetInfoData copies the current record of DefaultView into a new CATInfo. All three list the
' same columns in the same order and match one another only by text, so the compiler catches no
' mismatch between a name, its "@" parameter and its IsColumnNull literal. The class is
' MustInherit, so callers work through a derived type. GetInfoData needs DefaultView to be on a
' row before it is called.
Partial Public MustInherit Class _CAT
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Column Names Class"
	<ComClass()> _
	Partial Public Class CATColumnNames

		''' <summary>
		''' Each getter returns the column name exactly as GetInfoData passes it to IsColumnNull,
		''' including the mixed "_cat" and "_Cat" suffixes. Renaming a column means
		''' changing the string here, the "@" name in Parameters and the literal in GetInfoData
		''' together. These are instance properties rather than Shared because the class is exposed
		''' through ComClass, and COM clients reach only instance members. A caller needs an
		''' instance even though every value is constant.
		''' </summary>
		Public ReadOnly Property NumCapRH_cat() As String
			Get
				Return "NumCapRH_cat"
			End Get
		End Property
		Public ReadOnly Property HoraAcidente_cat() As String
			Get
				Return "HoraAcidente_cat"
			End Get
		End Property
		Public ReadOnly Property HoraTrabAntes_cat() As String
			Get
				Return "HoraTrabAntes_cat"
			End Get
		End Property
		Public ReadOnly Property TipoAcidente_cat() As String
			Get
				Return "TipoAcidente_cat"
			End Get
		End Property
		Public ReadOnly Property Tipo_cat() As String
			Get
				Return "Tipo_cat"
			End Get
		End Property
		Public ReadOnly Property CodGerAcid_cat() As String
			Get
				Return "CodGerAcid_cat"
			End Get
		End Property
		Public ReadOnly Property TipoGerAcid_cat() As String
			Get
				Return "TipoGerAcid_cat"
			End Get
		End Property
		Public ReadOnly Property IndObito_cat() As String
			Get
				Return "IndObito_cat"
			End Get
		End Property
		Public ReadOnly Property IndComunicPolicia_cat() As String
			Get
				Return "IndComunicPolicia_cat"
			End Get
		End Property
		Public ReadOnly Property TipoLocalAcid_cat() As String
			Get
				Return "TipoLocalAcid_cat"
			End Get
		End Property
		Public ReadOnly Property DescLocalAcid_cat() As String
			Get
				Return "DescLocalAcid_cat"
			End Get
		End Property
		Public ReadOnly Property NumBrrLocalAcid_cat() As String
			Get
				Return "NumBrrLocalAcid_cat"
			End Get
		End Property
		Public ReadOnly Property NumLogrLocalAcid_cat() As String
			Get
				Return "NumLogrLocalAcid_cat"
			End Get
		End Property
		Public ReadOnly Property DataAtendAtestado_cat() As String
			Get
				Return "DataAtendAtestado_cat"
			End Get
		End Property
		Public ReadOnly Property HoraAtendAtestado_cat() As String
			Get
				Return "HoraAtendAtestado_cat"
			End Get
		End Property
		Public ReadOnly Property IndInternacao_cat() As String
			Get
				Return "IndInternacao_cat"
			End Get
		End Property
		Public ReadOnly Property DurTratamento_cat() As String
			Get
				Return "DurTratamento_cat"
			End Get
		End Property
		Public ReadOnly Property IndAfastamento_cat() As String
			Get
				Return "IndAfastamento_cat"
			End Get
		End Property
		Public ReadOnly Property DiagProvavel_cat() As String
			Get
				Return "DiagProvavel_cat"
			End Get
		End Property
		Public ReadOnly Property CodCID_cat() As String
			Get
				Return "CodCID_cat"
			End Get
		End Property
		Public ReadOnly Property CRMMedico_cat() As String
			Get
				Return "CRMMedico_cat"
			End Get
		End Property
		Public ReadOnly Property UFMedico_cat() As String
			Get
				Return "UFMedico_cat"
			End Get
		End Property
		Public ReadOnly Property Observacao_cat() As String
			Get
				Return "Observacao_cat"
			End Get
		End Property
		Public ReadOnly Property NumCatOrigem_cat() As String
			Get
				Return "NumCatOrigem_cat"
			End Get
		End Property
		Public ReadOnly Property DataAlt_cat() As String
			Get
				Return "DataAlt_cat"
			End Get
		End Property
		Public ReadOnly Property UsrAlt_cat() As String
			Get
				Return "UsrAlt_cat"
			End Get
		End Property
		Public ReadOnly Property DataAcidente_Cat() As String
			Get
				' DataAcidente_Cat is the first of eight names with a capital-C suffix. The other
				' seven are CodParteAtingida_Cat, TipoTabParteAtingida_Cat, CodAgenteCausador_Cat,
				' TipoTabAgenteCausador_Cat, CodPais_Cat, TipoTabPais_Cat and ObraLocAcid_Cat. The
				' same casing is repeated in the matching Parameters entry and in GetInfoData, so
				' code that builds these names by appending a lowercase suffix would produce a
				' different string.
				Return "DataAcidente_Cat"
			End Get
		End Property
		Public ReadOnly Property NumEnd_cat() As String
			Get
				Return "NumEnd_cat"
			End Get
		End Property
		Public ReadOnly Property Anexos_cat() As String
			Get
				Return "Anexos_cat"
			End Get
		End Property
		Public ReadOnly Property CodLesao_cat() As String
			Get
				Return "CodLesao_cat"
			End Get
		End Property
		Public ReadOnly Property TipoLesao_cat() As String
			Get
				Return "TipoLesao_cat"
			End Get
		End Property
		Public ReadOnly Property CatEmitida_cat() As String
			Get
				Return "CatEmitida_cat"
			End Get
		End Property
		Public ReadOnly Property ObservEmitente_cat() As String
			Get
				Return "ObservEmitente_cat"
			End Get
		End Property
		Public ReadOnly Property DescCompLesao_cat() As String
			Get
				Return "DescCompLesao_cat"
			End Get
		End Property
		Public ReadOnly Property DataObito_cat() As String
			Get
				Return "DataObito_cat"
			End Get
		End Property
		Public ReadOnly Property EmpLocAcid_cat() As String
			Get
				Return "EmpLocAcid_cat"
			End Get
		End Property
		Public ReadOnly Property CodParteAtingida_Cat() As String
			Get
				' This begins a run of three code/table-type pairs: parte atingida, agente
				' causador and pais. Their Parameters entries show each code as VarChar(20) and
				' its TipoTab companion as SmallInt. GetInfoData treats the first two pairs
				' differently from the third, as noted there.
				Return "CodParteAtingida_Cat"
			End Get
		End Property
		Public ReadOnly Property TipoTabParteAtingida_Cat() As String
			Get
				Return "TipoTabParteAtingida_Cat"
			End Get
		End Property
		Public ReadOnly Property Lateralidade_cat() As String
			Get
				Return "Lateralidade_cat"
			End Get
		End Property
		Public ReadOnly Property CodAgenteCausador_Cat() As String
			Get
				Return "CodAgenteCausador_Cat"
			End Get
		End Property
		Public ReadOnly Property TipoTabAgenteCausador_Cat() As String
			Get
				Return "TipoTabAgenteCausador_Cat"
			End Get
		End Property
		Public ReadOnly Property DscLograd_cat() As String
			Get
				Return "DscLograd_cat"
			End Get
		End Property
		Public ReadOnly Property CodPais_Cat() As String
			Get
				Return "CodPais_Cat"
			End Get
		End Property
		Public ReadOnly Property TipoTabPais_Cat() As String
			Get
				Return "TipoTabPais_Cat"
			End Get
		End Property
		Public ReadOnly Property CodPostal_cat() As String
			Get
				Return "CodPostal_cat"
			End Get
		End Property
		Public ReadOnly Property ObraLocAcid_Cat() As String
			Get
				Return "ObraLocAcid_Cat"
			End Get
		End Property
		Public ReadOnly Property DataReferencia_cat() As String
			Get
				Return "DataReferencia_cat"
			End Get
		End Property
		Public ReadOnly Property Num_cat() As String
			Get
				' Num_cat is the last column in all three lists. Keeping new columns at matching
				' positions in CATColumnNames, Parameters and GetInfoData keeps the lists easy to
				' compare line by line.
				Return "Num_cat"
			End Get
		End Property
	End Class
#End Region

#Region "CATParameters class for the CAT table"
	''' <summary>
	''' ComVisible(False) hides this class from COM, while CATColumnNames is exposed. COM clients
	''' therefore see the column names but not these parameter builders. Every property is Shared
	''' and calls CriaADODBAParameter on each access, passing the "@"-prefixed column name, a
	''' SqlDbType and a size. Nothing is cached in this class.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
		Public Shared ReadOnly Property NumCapRH_cat() As UAUADODB.Parameter
			Get
				' Every Int, TinyInt, SmallInt, Bit and DateTime entry here passes a size of 0.
				' Only the VarChar entries carry a non-zero size, which is the character length
				' given for that column. For example, CodCID_cat passes 4 and ObservEmitente_cat
				' passes 999.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCapRH_cat", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property HoraAcidente_cat() As UAUADODB.Parameter
			Get
				' HoraAcidente_cat travels as an Int, separate from the DateTime DataAcidente_Cat.
				' HoraTrabAntes_cat and HoraAtendAtestado_cat are also Int. This class does not
				' define how an integer stands for an hour, so the code that fills these values
				' must agree on that encoding.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HoraAcidente_cat", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property HoraTrabAntes_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HoraTrabAntes_cat", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoAcidente_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoAcidente_cat", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Tipo_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_cat", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodGerAcid_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodGerAcid_cat", SqlDbType.VarChar, 20)
			End Get
		End Property
		Public Shared ReadOnly Property TipoGerAcid_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoGerAcid_cat", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property IndObito_cat() As UAUADODB.Parameter
			Get
				' This is the first of four Bit parameters, with IndComunicPolicia_cat,
				' IndInternacao_cat and IndAfastamento_cat. In GetInfoData, IndObito_cat and
				' IndComunicPolicia_cat are copied without a null check, but IndInternacao_cat and
				' IndAfastamento_cat are guarded.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IndObito_cat", SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property IndComunicPolicia_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IndComunicPolicia_cat", SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoLocalAcid_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoLocalAcid_cat", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DescLocalAcid_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DescLocalAcid_cat", SqlDbType.VarChar, 255)
			End Get
		End Property
		Public Shared ReadOnly Property NumBrrLocalAcid_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumBrrLocalAcid_cat", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumLogrLocalAcid_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumLogrLocalAcid_cat", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataAtendAtestado_cat() As UAUADODB.Parameter
			Get
				' DataAtendAtestado_cat is one of five DateTime parameters, with DataAlt_cat,
				' DataAcidente_Cat, DataObito_cat and DataReferencia_cat. Its time part is held
				' separately in the Int HoraAtendAtestado_cat, and GetInfoData checks each of the
				' two for null on its own.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAtendAtestado_cat", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property HoraAtendAtestado_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HoraAtendAtestado_cat", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property IndInternacao_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IndInternacao_cat", SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DurTratamento_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DurTratamento_cat", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property IndAfastamento_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IndAfastamento_cat", SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DiagProvavel_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiagProvavel_cat", SqlDbType.VarChar, 100)
			End Get
		End Property
		Public Shared ReadOnly Property CodCID_cat() As UAUADODB.Parameter
			Get
				' At 4 characters this is the narrowest VarChar in the class. UFMedico_cat and
				' ObraLocAcid_Cat come next at 5.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodCID_cat", SqlDbType.VarChar, 4)
			End Get
		End Property
		Public Shared ReadOnly Property CRMMedico_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CRMMedico_cat", SqlDbType.VarChar, 20)
			End Get
		End Property
		Public Shared ReadOnly Property UFMedico_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UFMedico_cat", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property Observacao_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Observacao_cat", SqlDbType.VarChar, 255)
			End Get
		End Property
		Public Shared ReadOnly Property NumCatOrigem_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCatOrigem_cat", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataAlt_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_cat", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property UsrAlt_cat() As UAUADODB.Parameter
			Get
				' UsrAlt_cat is VarChar(8) and goes with the DateTime DataAlt_cat. GetInfoData
				' copies both without an IsColumnNull check.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_cat", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property DataAcidente_Cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAcidente_Cat", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumEnd_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumEnd_cat", SqlDbType.VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property Anexos_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_cat", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodLesao_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodLesao_cat", SqlDbType.VarChar, 20)
			End Get
		End Property
		Public Shared ReadOnly Property TipoLesao_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoLesao_cat", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CatEmitida_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CatEmitida_cat", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ObservEmitente_cat() As UAUADODB.Parameter
			Get
				' ObservEmitente_cat has the largest size here, 999. The next largest are
				' DescLocalAcid_cat and Observacao_cat at 255, then DescCompLesao_cat at 200.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObservEmitente_cat", SqlDbType.VarChar, 999)
			End Get
		End Property
		Public Shared ReadOnly Property DescCompLesao_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DescCompLesao_cat", SqlDbType.VarChar, 200)
			End Get
		End Property
		Public Shared ReadOnly Property DataObito_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataObito_cat", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property EmpLocAcid_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpLocAcid_cat", SqlDbType.SmallInt, 0)
			End Get
		End Property
		''' <summary>
		''' This matches the pattern of CodGerAcid_cat with TipoGerAcid_cat and CodLesao_cat with
		''' TipoLesao_cat: a VarChar(20) code followed by a SmallInt TipoTab value. All five
		''' code/type pairs in this class follow that layout.
		''' </summary>
		Public Shared ReadOnly Property CodParteAtingida_Cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodParteAtingida_Cat", SqlDbType.VarChar, 20)
			End Get
		End Property
		Public Shared ReadOnly Property TipoTabParteAtingida_Cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoTabParteAtingida_Cat", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Lateralidade_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Lateralidade_cat", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodAgenteCausador_Cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodAgenteCausador_Cat", SqlDbType.VarChar, 20)
			End Get
		End Property
		Public Shared ReadOnly Property TipoTabAgenteCausador_Cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoTabAgenteCausador_Cat", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DscLograd_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DscLograd_cat", SqlDbType.VarChar, 100)
			End Get
		End Property
		Public Shared ReadOnly Property CodPais_Cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPais_Cat", SqlDbType.VarChar, 20)
			End Get
		End Property
		Public Shared ReadOnly Property TipoTabPais_Cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoTabPais_Cat", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodPostal_cat() As UAUADODB.Parameter
			Get
				' CodPostal_cat is VarChar(12), so a postal code is passed as text, not as a
				' number.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPostal_cat", SqlDbType.VarChar, 12)
			End Get
		End Property
		Public Shared ReadOnly Property ObraLocAcid_Cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ObraLocAcid_Cat", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property DataReferencia_cat() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataReferencia_cat", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Num_cat() As UAUADODB.Parameter
			Get
				' Num_cat is an Int with size 0, like the other integer columns. It is the last
				' builder, matching its last place in CATColumnNames and GetInfoData.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_cat", SqlDbType.Int, 0)
			End Get
		End Property
	End Class
#End Region

#If False Then
	Public Overridable Property NumCapRH_cat() As Integer
	Public Overridable Property HoraAcidente_cat() As Integer
	Public Overridable Property HoraTrabAntes_cat() As Integer
	Public Overridable Property TipoAcidente_cat() As Byte
	Public Overridable Property Tipo_cat() As Byte
	Public Overridable Property CodGerAcid_cat() As String
	Public Overridable Property TipoGerAcid_cat() As Short
	Public Overridable Property IndObito_cat() As Boolean
	Public Overridable Property IndComunicPolicia_cat() As Boolean
	Public Overridable Property TipoLocalAcid_cat() As Byte
	Public Overridable Property DescLocalAcid_cat() As String
	Public Overridable Property NumBrrLocalAcid_cat() As Integer
	Public Overridable Property NumLogrLocalAcid_cat() As Integer
	Public Overridable Property DataAtendAtestado_cat() As DateTime
	Public Overridable Property HoraAtendAtestado_cat() As Integer
	Public Overridable Property IndInternacao_cat() As Boolean
	Public Overridable Property DurTratamento_cat() As Integer
	Public Overridable Property IndAfastamento_cat() As Boolean
	Public Overridable Property DiagProvavel_cat() As String
	Public Overridable Property CodCID_cat() As String
	Public Overridable Property CRMMedico_cat() As String
	Public Overridable Property UFMedico_cat() As String
	Public Overridable Property Observacao_cat() As String
	Public Overridable Property NumCatOrigem_cat() As Integer
	Public Overridable Property DataAlt_cat() As DateTime
	Public Overridable Property UsrAlt_cat() As String
	Public Overridable Property DataAcidente_Cat() As DateTime
	Public Overridable Property NumEnd_cat() As String
	Public Overridable Property Anexos_cat() As Byte
	Public Overridable Property CodLesao_cat() As String
	Public Overridable Property TipoLesao_cat() As Short
	Public Overridable Property CatEmitida_cat() As Byte
	Public Overridable Property ObservEmitente_cat() As String
	Public Overridable Property DescCompLesao_cat() As String
	Public Overridable Property DataObito_cat() As DateTime
	Public Overridable Property EmpLocAcid_cat() As Short
	Public Overridable Property CodParteAtingida_Cat() As String
	Public Overridable Property TipoTabParteAtingida_Cat() As Short
	Public Overridable Property Lateralidade_cat() As Byte
	Public Overridable Property CodAgenteCausador_Cat() As String
	Public Overridable Property TipoTabAgenteCausador_Cat() As Short
	Public Overridable Property DscLograd_cat() As String
	Public Overridable Property CodPais_Cat() As String
	Public Overridable Property TipoTabPais_Cat() As Short
	Public Overridable Property CodPostal_cat() As String
	Public Overridable Property ObraLocAcid_Cat() As String
	Public Overridable Property DataReferencia_cat() As DateTime
	Public Overridable Property Num_cat() As Integer
#End If

	''' <summary>
	''' Builds its result in the implicit function variable GetInfoData. The New CATInfo on the next
	''' line is what the caller receives even when no row is current, so this method never returns
	''' Nothing. Each property read takes its value from the record DefaultView is on. The method
	''' issues no move of its own, so the caller chooses the row beforehand.
	''' </summary>
	Public Function GetInfoData() As CATInfo
		GetInfoData = New CATInfo
		' The block is skipped when EOF or BOF is true, which ADODB reports when there is no
		' current record.
		If (Not DefaultView.EOF AndAlso Not DefaultView.BOF) Then
			' The first ten columns, NumCapRH_cat through TipoLocalAcid_cat, are copied with no
			' IsColumnNull check. GetInfoData reads them whatever the column holds, which differs
			' from the guarded group that follows.
			GetInfoData.NumCapRH_cat = NumCapRH_cat
			GetInfoData.HoraAcidente_cat = HoraAcidente_cat
			GetInfoData.HoraTrabAntes_cat = HoraTrabAntes_cat
			GetInfoData.TipoAcidente_cat = TipoAcidente_cat
			GetInfoData.Tipo_cat = Tipo_cat
			GetInfoData.CodGerAcid_cat = CodGerAcid_cat
			GetInfoData.TipoGerAcid_cat = TipoGerAcid_cat
			GetInfoData.IndObito_cat = IndObito_cat
			GetInfoData.IndComunicPolicia_cat = IndComunicPolicia_cat
			GetInfoData.TipoLocalAcid_cat = TipoLocalAcid_cat
			' For a null column the property is not read and the info field is not assigned, so it
			' keeps the value New CATInfo gave it. A caller then cannot tell a null column from
			' that default. The literal names here must match the strings in CATColumnNames
			' character for character.
			If Not IsColumnNull("DescLocalAcid_cat") Then
				GetInfoData.DescLocalAcid_cat = DescLocalAcid_cat
			End If
			If Not IsColumnNull("NumBrrLocalAcid_cat") Then
				GetInfoData.NumBrrLocalAcid_cat = NumBrrLocalAcid_cat
			End If
			If Not IsColumnNull("NumLogrLocalAcid_cat") Then
				GetInfoData.NumLogrLocalAcid_cat = NumLogrLocalAcid_cat
			End If
			' DataAtendAtestado_cat and HoraAtendAtestado_cat are checked separately. If only the
			' date is null, the result carries the hour and keeps the CATInfo default for the
			' date.
			If Not IsColumnNull("DataAtendAtestado_cat") Then
				GetInfoData.DataAtendAtestado_cat = DataAtendAtestado_cat
			End If
			If Not IsColumnNull("HoraAtendAtestado_cat") Then
				GetInfoData.HoraAtendAtestado_cat = HoraAtendAtestado_cat
			End If
			If Not IsColumnNull("IndInternacao_cat") Then
				GetInfoData.IndInternacao_cat = IndInternacao_cat
			End If
			If Not IsColumnNull("DurTratamento_cat") Then
				GetInfoData.DurTratamento_cat = DurTratamento_cat
			End If
			If Not IsColumnNull("IndAfastamento_cat") Then
				GetInfoData.IndAfastamento_cat = IndAfastamento_cat
			End If
			If Not IsColumnNull("DiagProvavel_cat") Then
				GetInfoData.DiagProvavel_cat = DiagProvavel_cat
			End If
			If Not IsColumnNull("CodCID_cat") Then
				GetInfoData.CodCID_cat = CodCID_cat
			End If
			If Not IsColumnNull("CRMMedico_cat") Then
				GetInfoData.CRMMedico_cat = CRMMedico_cat
			End If
			If Not IsColumnNull("UFMedico_cat") Then
				GetInfoData.UFMedico_cat = UFMedico_cat
			End If
			If Not IsColumnNull("Observacao_cat") Then
				GetInfoData.Observacao_cat = Observacao_cat
			End If
			If Not IsColumnNull("NumCatOrigem_cat") Then
				GetInfoData.NumCatOrigem_cat = NumCatOrigem_cat
			End If
			' DataAlt_cat, UsrAlt_cat and DataAcidente_Cat break the run of guarded fields. They
			' are copied unconditionally, like the first ten columns.
			GetInfoData.DataAlt_cat = DataAlt_cat
			GetInfoData.UsrAlt_cat = UsrAlt_cat
			GetInfoData.DataAcidente_Cat = DataAcidente_Cat
			' The guarded pattern resumes for NumEnd_cat, Anexos_cat, CodLesao_cat and
			' TipoLesao_cat. Of the 48 columns, 26 are copied only after IsColumnNull reports a
			' value, and 22 are copied directly.
			If Not IsColumnNull("NumEnd_cat") Then
				GetInfoData.NumEnd_cat = NumEnd_cat
			End If
			If Not IsColumnNull("Anexos_cat") Then
				GetInfoData.Anexos_cat = Anexos_cat
			End If
			If Not IsColumnNull("CodLesao_cat") Then
				GetInfoData.CodLesao_cat = CodLesao_cat
			End If
			If Not IsColumnNull("TipoLesao_cat") Then
				GetInfoData.TipoLesao_cat = TipoLesao_cat
			End If
			' CatEmitida_cat is the only unguarded read between two guarded groups, so it is read
			' on every call that finds a current row.
			GetInfoData.CatEmitida_cat = CatEmitida_cat
			If Not IsColumnNull("ObservEmitente_cat") Then
				GetInfoData.ObservEmitente_cat = ObservEmitente_cat
			End If
			If Not IsColumnNull("DescCompLesao_cat") Then
				GetInfoData.DescCompLesao_cat = DescCompLesao_cat
			End If
			' DataObito_cat is guarded, while IndObito_cat above is copied directly. A row whose
			' IndObito_cat is set but whose DataObito_cat is null produces a CATInfo with the flag
			' filled and the date left at its default.
			If Not IsColumnNull("DataObito_cat") Then
				GetInfoData.DataObito_cat = DataObito_cat
			End If
			If Not IsColumnNull("EmpLocAcid_cat") Then
				GetInfoData.EmpLocAcid_cat = EmpLocAcid_cat
			End If
			' These six columns, from CodParteAtingida_Cat to DscLograd_cat, are copied
			' unconditionally. That includes the parte atingida and agente causador code/type
			' pairs.
			GetInfoData.CodParteAtingida_Cat = CodParteAtingida_Cat
			GetInfoData.TipoTabParteAtingida_Cat = TipoTabParteAtingida_Cat
			GetInfoData.Lateralidade_cat = Lateralidade_cat
			GetInfoData.CodAgenteCausador_Cat = CodAgenteCausador_Cat
			GetInfoData.TipoTabAgenteCausador_Cat = TipoTabAgenteCausador_Cat
			GetInfoData.DscLograd_cat = DscLograd_cat
			' Unlike the two pairs above, the CodPais_Cat and TipoTabPais_Cat pair is guarded.
			' Each half is checked for null separately, so one can be filled while the other keeps
			' its default.
			If Not IsColumnNull("CodPais_Cat") Then
				GetInfoData.CodPais_Cat = CodPais_Cat
			End If
			If Not IsColumnNull("TipoTabPais_Cat") Then
				GetInfoData.TipoTabPais_Cat = TipoTabPais_Cat
			End If
			If Not IsColumnNull("CodPostal_cat") Then
				GetInfoData.CodPostal_cat = CodPostal_cat
			End If
			If Not IsColumnNull("ObraLocAcid_Cat") Then
				GetInfoData.ObraLocAcid_Cat = ObraLocAcid_Cat
			End If
			' DataReferencia_cat and Num_cat end the method unguarded. Any column added here
			' should sit at the same position it takes in CATColumnNames and Parameters, and use
			' the same exact-case name in its IsColumnNull literal.
			GetInfoData.DataReferencia_cat = DataReferencia_cat
			GetInfoData.Num_cat = Num_cat
		End If
	End Function
End Class
