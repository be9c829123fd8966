Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.Contribuinte
	<Serializable()>
	<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
	<System.ComponentModel.DesignerCategory("code")>
	Public Class ReinfEvtInfoContriInfoContriInclusaoInfoCadastro

		Public Sub New()
			classTribSpecified = False
			indEscrituracaoSpecified = False
			indDesoneracaoSpecified = False
			indAcordoIsenMultaSpecified = False
			indSitPJSpecified = False
			contatoSpecified = False
			softHouseSpecified = False
			infoEFRSpecified = False
		End Sub

		Public Property classTrib As String

		<XmlIgnoreAttribute()>
		Public Property classTribSpecified As Boolean

		Public Property indEscrituracao As System.UInt32

		<XmlIgnoreAttribute()>
		Public Property indEscrituracaoSpecified As Boolean

		Public Property indDesoneracao As System.UInt32

		<XmlIgnoreAttribute()>
		Public Property indDesoneracaoSpecified As Boolean

		Public Property indAcordoIsenMulta As System.UInt32

		<XmlIgnoreAttribute()>
		Public Property indAcordoIsenMultaSpecified As Boolean

		Public Property indSitPJ As System.UInt32

		<XmlIgnoreAttribute()>
		Public Property indSitPJSpecified As Boolean

		Public Property contato As ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato

		<XmlIgnoreAttribute()>
		Public Property contatoSpecified As Boolean

		<XmlElementAttribute("softHouse")>
		Public Property softHouse As List(Of ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse)

		<XmlIgnoreAttribute()>
		Public Property softHouseSpecified As Boolean

		Public Property infoEFR As ReinfEvtInfoContriInfoContriInclusaoInfoCadastroInfoEFR

		<XmlIgnoreAttribute()>
		Public Property infoEFRSpecified As Boolean

	End Class
End Namespace

Namespace EFDREINF.Eventos.Classes.Contribuinte
	<Serializable()>
	<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
	<System.ComponentModel.DesignerCategory("code")>
	Public Class ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato

		Public Sub New()
			nmCttSpecified = False
			cpfCttSpecified = False
			foneFixoSpecified = False
			foneCelSpecified = False
			emailSpecified = False
		End Sub

		Public Property nmCtt As String

		<XmlIgnoreAttribute()>
		Public Property nmCttSpecified As Boolean

		Public Property cpfCtt As String

		<XmlIgnoreAttribute()>
		Public Property cpfCttSpecified As Boolean

		Public Property foneFixo As String

		<XmlIgnoreAttribute()>
		Public Property foneFixoSpecified As Boolean

		Public Property foneCel As String

		<XmlIgnoreAttribute()>
		Public Property foneCelSpecified As Boolean

		Public Property email As String

		<XmlIgnoreAttribute()>
		Public Property emailSpecified As Boolean

	End Class
End Namespace

Namespace EFDREINF.Eventos.Classes.Contribuinte
	<Serializable()>
	<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
	<System.ComponentModel.DesignerCategory("code")>
	Public Class ReinfEvtInfoContriInfoContriInclusaoInfoCadastroInfoEFR

		Public Sub New()
			ideEFRSpecified = False
			cnpjEFRSpecified = False
		End Sub

		Public Property ideEFR As String

		<XmlIgnoreAttribute()>
		Public Property ideEFRSpecified As Boolean

		Public Property cnpjEFR As String

		<XmlIgnoreAttribute()>
		Public Property cnpjEFRSpecified As Boolean

	End Class
End Namespace

Namespace EFDREINF.Eventos.Classes.Contribuinte
	<Serializable()>
	<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
	<System.ComponentModel.DesignerCategory("code")>
	Public Class ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse

		Public Sub New()
			cnpjSoftHouseSpecified = False
			nmRazaoSpecified = False
			nmContSpecified = False
			telefoneSpecified = False
			emailSpecified = False
		End Sub

		Public Property cnpjSoftHouse As String

		<XmlIgnoreAttribute()>
		Public Property cnpjSoftHouseSpecified As Boolean

		Public Property nmRazao As String

		<XmlIgnoreAttribute()>
		Public Property nmRazaoSpecified As Boolean

		Public Property nmCont As String

		<XmlIgnoreAttribute()>
		Public Property nmContSpecified As Boolean

		Public Property telefone As String

		<XmlIgnoreAttribute()>
		Public Property telefoneSpecified As Boolean

		Public Property email As String

		<XmlIgnoreAttribute()>
		Public Property emailSpecified As Boolean
	End Class
End Namespace
