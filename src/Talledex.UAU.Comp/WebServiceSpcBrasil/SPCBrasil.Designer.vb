Option Explicit On
Option Infer Off
Option Strict On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace WebServiceSpcBrasil

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     SerializableAttribute(),  _
     DebuggerStepThroughAttribute(),  _
     DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute(TypeName:="Insumo-SPC-WS", [Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/")>  _
    Public Class InsumoSPCWS
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private tipopessoaField As TipoPessoa
        
        Private dadospessoafisicaField As pessoafisicaWS
        
        Private dadospessoajuridicaField As pessoajuridicaWS
        
        Private codigoassociadoField As Long
        
        Private codigoassociadoFieldSpecified As Boolean
        
        Private datacompraField As Date
        
        Private datacompraFieldSpecified As Boolean
        
        Private datavencimentoField As Date
        
        Private codigotipodevedorField As String
        
        Private numerocontratoField As String
        
        Private valordebitoField As Decimal
        
        Private valordebitoFieldSpecified As Boolean
        
        Private naturezainclusaoField As naturezainclusao
        
        Private motivoexclusaoField As motivoexclusao
        
        Private enderecopessoaField As EnderecoWS
        
        Private contacontratoField As String
        
        Private devedorcompradorField As devedorcomprador
        
        Private notificarviaemailField As String
        
        <XmlElementAttribute("tipo-pessoa", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property tipopessoa() As TipoPessoa
            Get
                Return Me.tipopessoaField
            End Get
            Set
                Me.tipopessoaField = value
                Me.RaisePropertyChanged("tipopessoa")
            End Set
        End Property
        
        <XmlElementAttribute("dados-pessoa-fisica", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property dadospessoafisica() As pessoafisicaWS
            Get
                Return Me.dadospessoafisicaField
            End Get
            Set
                Me.dadospessoafisicaField = value
                Me.RaisePropertyChanged("dadospessoafisica")
            End Set
        End Property
        
        <XmlElementAttribute("dados-pessoa-juridica", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property dadospessoajuridica() As pessoajuridicaWS
            Get
                Return Me.dadospessoajuridicaField
            End Get
            Set
                Me.dadospessoajuridicaField = value
                Me.RaisePropertyChanged("dadospessoajuridica")
            End Set
        End Property
        
        <XmlElementAttribute("codigo-associado", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property codigoassociado() As Long
            Get
                Return Me.codigoassociadoField
            End Get
            Set
                Me.codigoassociadoField = value
                Me.RaisePropertyChanged("codigoassociado")
            End Set
        End Property
        
        <XmlIgnoreAttribute()>  _
        Public Property codigoassociadoSpecified() As Boolean
            Get
                Return Me.codigoassociadoFieldSpecified
            End Get
            Set
                Me.codigoassociadoFieldSpecified = value
                Me.RaisePropertyChanged("codigoassociadoSpecified")
            End Set
        End Property
        
        <XmlElementAttribute("data-compra", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property datacompra() As Date
            Get
                Return Me.datacompraField
            End Get
            Set
                Me.datacompraField = value
                Me.RaisePropertyChanged("datacompra")
            End Set
        End Property
        
        <XmlIgnoreAttribute()>  _
        Public Property datacompraSpecified() As Boolean
            Get
                Return Me.datacompraFieldSpecified
            End Get
            Set
                Me.datacompraFieldSpecified = value
                Me.RaisePropertyChanged("datacompraSpecified")
            End Set
        End Property
        
        <XmlElementAttribute("data-vencimento", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property datavencimento() As Date
            Get
                Return Me.datavencimentoField
            End Get
            Set
                Me.datavencimentoField = value
                Me.RaisePropertyChanged("datavencimento")
            End Set
        End Property
        
        <XmlElementAttribute("codigo-tipo-devedor", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property codigotipodevedor() As String
            Get
                Return Me.codigotipodevedorField
            End Get
            Set
                Me.codigotipodevedorField = value
                Me.RaisePropertyChanged("codigotipodevedor")
            End Set
        End Property
        
        <XmlElementAttribute("numero-contrato", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property numerocontrato() As String
            Get
                Return Me.numerocontratoField
            End Get
            Set
                Me.numerocontratoField = value
                Me.RaisePropertyChanged("numerocontrato")
            End Set
        End Property
        
        <XmlElementAttribute("valor-debito", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property valordebito() As Decimal
            Get
                Return Me.valordebitoField
            End Get
            Set
                Me.valordebitoField = value
                Me.RaisePropertyChanged("valordebito")
            End Set
        End Property
        
        <XmlIgnoreAttribute()>  _
        Public Property valordebitoSpecified() As Boolean
            Get
                Return Me.valordebitoFieldSpecified
            End Get
            Set
                Me.valordebitoFieldSpecified = value
                Me.RaisePropertyChanged("valordebitoSpecified")
            End Set
        End Property
        
        <XmlElementAttribute("natureza-inclusao", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property naturezainclusao() As naturezainclusao
            Get
                Return Me.naturezainclusaoField
            End Get
            Set
                Me.naturezainclusaoField = value
                Me.RaisePropertyChanged("naturezainclusao")
            End Set
        End Property
        
        <XmlElementAttribute("motivo-exclusao", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property motivoexclusao() As motivoexclusao
            Get
                Return Me.motivoexclusaoField
            End Get
            Set
                Me.motivoexclusaoField = value
                Me.RaisePropertyChanged("motivoexclusao")
            End Set
        End Property
        
        <XmlElementAttribute("endereco-pessoa", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property enderecopessoa() As EnderecoWS
            Get
                Return Me.enderecopessoaField
            End Get
            Set
                Me.enderecopessoaField = value
                Me.RaisePropertyChanged("enderecopessoa")
            End Set
        End Property
        
        <XmlElementAttribute("conta-contrato", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property contacontrato() As String
            Get
                Return Me.contacontratoField
            End Get
            Set
                Me.contacontratoField = value
                Me.RaisePropertyChanged("contacontrato")
            End Set
        End Property
        
        <XmlElementAttribute("devedor-comprador", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)>  _
        Public Property devedorcomprador() As devedorcomprador
            Get
                Return Me.devedorcompradorField
            End Get
            Set
                Me.devedorcompradorField = value
                Me.RaisePropertyChanged("devedorcomprador")
            End Set
        End Property
        
        <XmlElementAttribute("notificar-via-email", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=14)>  _
        Public Property notificarviaemail() As String
            Get
                Return Me.notificarviaemailField
            End Get
            Set
                Me.notificarviaemailField = value
                Me.RaisePropertyChanged("notificarviaemail")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     SerializableAttribute(),  _
     DebuggerStepThroughAttribute(),  _
     DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute(TypeName:="pessoa-fisica-WS", [Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/")>  _
    Public Class pessoafisicaWS
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private cpfField As Cpf
        
        Private nomeField As String
        
        Private numerorgField As String
        
        Private siglaestadorgField As String
        
        Private idgeneroField As String
        
        Private datanascimentoField As Date
        
        Private datanascimentoFieldSpecified As Boolean
        
        Private nomepaiField As String
        
        Private nomemaeField As String
        
        Private emailField As String
        
        Private telefoneField As Telefone
        
        Private estadocivilField As String
        
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property cpf() As Cpf
            Get
                Return Me.cpfField
            End Get
            Set
                Me.cpfField = value
                Me.RaisePropertyChanged("cpf")
            End Set
        End Property
        
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
                Me.RaisePropertyChanged("nome")
            End Set
        End Property
        
        <XmlElementAttribute("numero-rg", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property numerorg() As String
            Get
                Return Me.numerorgField
            End Get
            Set
                Me.numerorgField = value
                Me.RaisePropertyChanged("numerorg")
            End Set
        End Property
        
        <XmlElementAttribute("sigla-estado-rg", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property siglaestadorg() As String
            Get
                Return Me.siglaestadorgField
            End Get
            Set
                Me.siglaestadorgField = value
                Me.RaisePropertyChanged("siglaestadorg")
            End Set
        End Property
        
        <XmlElementAttribute("id-genero", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property idgenero() As String
            Get
                Return Me.idgeneroField
            End Get
            Set
                Me.idgeneroField = value
                Me.RaisePropertyChanged("idgenero")
            End Set
        End Property
        
        <XmlElementAttribute("data-nascimento", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property datanascimento() As Date
            Get
                Return Me.datanascimentoField
            End Get
            Set
                Me.datanascimentoField = value
                Me.RaisePropertyChanged("datanascimento")
            End Set
        End Property
        
        <XmlIgnoreAttribute()>  _
        Public Property datanascimentoSpecified() As Boolean
            Get
                Return Me.datanascimentoFieldSpecified
            End Get
            Set
                Me.datanascimentoFieldSpecified = value
                Me.RaisePropertyChanged("datanascimentoSpecified")
            End Set
        End Property
        
        <XmlElementAttribute("nome-pai", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property nomepai() As String
            Get
                Return Me.nomepaiField
            End Get
            Set
                Me.nomepaiField = value
                Me.RaisePropertyChanged("nomepai")
            End Set
        End Property
        
        <XmlElementAttribute("nome-mae", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property nomemae() As String
            Get
                Return Me.nomemaeField
            End Get
            Set
                Me.nomemaeField = value
                Me.RaisePropertyChanged("nomemae")
            End Set
        End Property
        
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
                Me.RaisePropertyChanged("email")
            End Set
        End Property
        
        <XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property telefone() As Telefone
            Get
                Return Me.telefoneField
            End Get
            Set
                Me.telefoneField = value
                Me.RaisePropertyChanged("telefone")
            End Set
        End Property
        
        <XmlElementAttribute("estado-civil", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property estadocivil() As String
            Get
                Return Me.estadocivilField
            End Get
            Set
                Me.estadocivilField = value
                Me.RaisePropertyChanged("estadocivil")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     SerializableAttribute(),  _
     DebuggerStepThroughAttribute(),  _
     DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute([Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/")>  _
    Public Class Cpf
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private regiaoorigemField As String
        
        Private numeroField As String
        
        <XmlAttributeAttribute("regiao-origem")>  _
        Public Property regiaoorigem() As String
            Get
                Return Me.regiaoorigemField
            End Get
            Set
                Me.regiaoorigemField = value
                Me.RaisePropertyChanged("regiaoorigem")
            End Set
        End Property
        
        <XmlAttributeAttribute()>  _
        Public Property numero() As String
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
                Me.RaisePropertyChanged("numero")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

End Namespace
