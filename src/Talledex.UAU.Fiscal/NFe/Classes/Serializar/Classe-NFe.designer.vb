Namespace NFe.Classes.Serializar

	<System.Serializable(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, _
	 Namespace:="http://www.portalfiscal.inf.br/nfe"),  _
	 System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
	Public Enum ItemChoiceICMS
		
		'''<remarks/>
		ICMS00 = 0
		
		'''<remarks/>
		ICMS02 = 2
		
		'''<remarks/>
		ICMS10 = 10
		
		'''<remarks/>
		ICMS20 = 20
		
		'''<remarks/>
		ICMS30 = 30
		
		'''<remarks/>
		ICMS40 = 40
		
		'''<remarks/>
		ICMS45 = 45
		
		'''<remarks/>
		ICMS51 = 51
		
		'''<remarks/>
		ICMS60 = 60
		
		'''<remarks/>
		ICMS70 = 70
		
		'''<remarks/>
		ICMS90 = 90
		
		'''<remarks/>
		ICMSPart = 100
		
		'''<remarks/>
		ICMSSN101 = 101
		
		'''<remarks/>
		ICMSSN102 = 102
		
		'''<remarks/>
		ICMSSN = 200
		
		'''<remarks/>
		ICMSSN201 = 201
		
		'''<remarks/>
		ICMSSN202 = 202
		
		'''<remarks/>
		ICMSOutraUF = 300
		
		'''<remarks/>
		ICMSSN500 = 500
		
		'''<remarks/>
		ICMSSN900 = 900
		
		'''<remarks/>
		ICMSST = 999
	End Enum
	
	<System.Serializable(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, _
	 Namespace:="http://www.portalfiscal.inf.br/cte"),  _
	 System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
	Public Enum ItemChoiceICMSCTe
		
		'''<remarks/>
		ICMS00 = 0
		
		'''<remarks/>
		ICMS20 = 20
		
		'''<remarks/>
		ICMS45 = 45
		
		'''<remarks/>
		ICMS60 = 60
		
		'''<remarks/>
		ICMS90 = 90
		
		'''<remarks/>
		ICMSSN = 200
		
		'''<remarks/>
		ICMSOutraUF = 300
	End Enum
	
	<System.Serializable(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=false),  _
	 System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
	Public Enum ItemChoiceTypeCNPJCPFCTe
		
		'''<remarks/>
		CNPJ = 1
		
		'''<remarks/>
		CPF = 0
		
		'''<remarks/>
		idEstrangeiro = 2
	End Enum
	
	<System.Serializable(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=false),  _
	 System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
	Public Enum ItemChoiceTypeCTe
		
		'''<remarks/>
		CNPJ = 1
		
		'''<remarks/>
		CPF = 0
		
		'''<remarks/>
		idEstrangeiro = 2
	End Enum
	
	<System.Serializable(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=false)>  _
	Public Enum ItemChoiceTypeSubTomaICMS
		
		'''<remarks/>
		refCte
		
		'''<remarks/>
		refNF
		
		'''<remarks/>
		refNFe
	End Enum
	
	<System.Serializable(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/nfe"),  _
	 System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
	Public Enum TAmb
		
		'''<remarks/>
		<System.Xml.Serialization.XmlEnumAttribute("1")>  _
		Producao_1 = 1
		
		'''<remarks/>
		<System.Xml.Serialization.XmlEnumAttribute("2")>  _
		Homologacao_2 = 2
	End Enum
	
	<System.Serializable(),  _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/cte"),  _
	 System.Runtime.InteropServices.ComVisibleAttribute(false)>  _
	Public Enum TAmbCTe
		
		'''<remarks/>
		<System.Xml.Serialization.XmlEnumAttribute("1")>  _
		Producao_1 = 1
		
		'''<remarks/>
		<System.Xml.Serialization.XmlEnumAttribute("2")>  _
		Homologacao_2 = 2
	End Enum
	
End Namespace
