Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.Contribuinte

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContriInfoContriInclusaoIdePeriodo
    
    Private iniValidField As String
    
    Private fimValidField As String
    
    Private iniValidFieldSpecified As Boolean
    
    Private fimValidFieldSpecified As Boolean
    
    Public Sub New()
        Me.iniValidSpecified = False
        Me.fimValidSpecified = False
    End Sub
    
    Public Property iniValid() As String
        Get
            Return Me.iniValidField
        End Get
        Set
            Me.iniValidField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property iniValidSpecified() As Boolean
        Get
            Return Me.iniValidFieldSpecified
        End Get
        Set
            Me.iniValidFieldSpecified = value
        End Set
    End Property
    
    Public Property fimValid() As String
        Get
            Return Me.fimValidField
        End Get
        Set
            Me.fimValidField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fimValidSpecified() As Boolean
        Get
            Return Me.fimValidFieldSpecified
        End Get
        Set
            Me.fimValidFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContriInfoContriInclusaoInfoCadastro
    
    Private classTribField As String
    
    Private indEscrituracaoField As UInteger
    
    Private indDesoneracaoField As UInteger
    
    Private indAcordoIsenMultaField As UInteger
    
    Private indSitPJField As UInteger
    
    Private contatoField As ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato
    
    Private softHouseField As List(Of ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse)
    
    Private infoEFRField As ReinfEvtInfoContriInfoContriInclusaoInfoCadastroInfoEFR
    
    Private classTribFieldSpecified As Boolean
    
    Private indEscrituracaoFieldSpecified As Boolean
    
    Private indDesoneracaoFieldSpecified As Boolean
    
    Private indAcordoIsenMultaFieldSpecified As Boolean
    
    Private indSitPJFieldSpecified As Boolean
    
    Private contatoFieldSpecified As Boolean
    
    Private softHouseFieldSpecified As Boolean
    
    Private infoEFRFieldSpecified As Boolean
    
    Public Sub New()
        Me.classTribSpecified = False
        Me.indEscrituracaoSpecified = False
        Me.indDesoneracaoSpecified = False
        Me.indAcordoIsenMultaSpecified = False
        Me.indSitPJSpecified = False
        Me.contatoSpecified = False
        Me.softHouseSpecified = False
        Me.infoEFRSpecified = False
    End Sub
    
    Public Property classTrib() As String
        Get
            Return Me.classTribField
        End Get
        Set
            Me.classTribField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property classTribSpecified() As Boolean
        Get
            Return Me.classTribFieldSpecified
        End Get
        Set
            Me.classTribFieldSpecified = value
        End Set
    End Property
    
    Public Property indEscrituracao() As UInteger
        Get
            Return Me.indEscrituracaoField
        End Get
        Set
            Me.indEscrituracaoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indEscrituracaoSpecified() As Boolean
        Get
            Return Me.indEscrituracaoFieldSpecified
        End Get
        Set
            Me.indEscrituracaoFieldSpecified = value
        End Set
    End Property
    
    Public Property indDesoneracao() As UInteger
        Get
            Return Me.indDesoneracaoField
        End Get
        Set
            Me.indDesoneracaoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indDesoneracaoSpecified() As Boolean
        Get
            Return Me.indDesoneracaoFieldSpecified
        End Get
        Set
            Me.indDesoneracaoFieldSpecified = value
        End Set
    End Property
    
    Public Property indAcordoIsenMulta() As UInteger
        Get
            Return Me.indAcordoIsenMultaField
        End Get
        Set
            Me.indAcordoIsenMultaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indAcordoIsenMultaSpecified() As Boolean
        Get
            Return Me.indAcordoIsenMultaFieldSpecified
        End Get
        Set
            Me.indAcordoIsenMultaFieldSpecified = value
        End Set
    End Property
    
    Public Property indSitPJ() As UInteger
        Get
            Return Me.indSitPJField
        End Get
        Set
            Me.indSitPJField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indSitPJSpecified() As Boolean
        Get
            Return Me.indSitPJFieldSpecified
        End Get
        Set
            Me.indSitPJFieldSpecified = value
        End Set
    End Property
    
    Public Property contato() As ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato
        Get
            Return Me.contatoField
        End Get
        Set
            Me.contatoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property contatoSpecified() As Boolean
        Get
            Return Me.contatoFieldSpecified
        End Get
        Set
            Me.contatoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("softHouse")>  _
    Public Property softHouse() As List(Of ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse)
        Get
            Return Me.softHouseField
        End Get
        Set
            Me.softHouseField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property softHouseSpecified() As Boolean
        Get
            Return Me.softHouseFieldSpecified
        End Get
        Set
            Me.softHouseFieldSpecified = value
        End Set
    End Property
    
    Public Property infoEFR() As ReinfEvtInfoContriInfoContriInclusaoInfoCadastroInfoEFR
        Get
            Return Me.infoEFRField
        End Get
        Set
            Me.infoEFRField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoEFRSpecified() As Boolean
        Get
            Return Me.infoEFRFieldSpecified
        End Get
        Set
            Me.infoEFRFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato
    
    Private nmCttField As String
    
    Private cpfCttField As String
    
    Private foneFixoField As String
    
    Private foneCelField As String
    
    Private emailField As String
    
    Private nmCttFieldSpecified As Boolean
    
    Private cpfCttFieldSpecified As Boolean
    
    Private foneFixoFieldSpecified As Boolean
    
    Private foneCelFieldSpecified As Boolean
    
    Private emailFieldSpecified As Boolean
    
    Public Sub New()
        Me.nmCttSpecified = False
        Me.cpfCttSpecified = False
        Me.foneFixoSpecified = False
        Me.foneCelSpecified = False
        Me.emailSpecified = False
    End Sub
    
    Public Property nmCtt() As String
        Get
            Return Me.nmCttField
        End Get
        Set
            Me.nmCttField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nmCttSpecified() As Boolean
        Get
            Return Me.nmCttFieldSpecified
        End Get
        Set
            Me.nmCttFieldSpecified = value
        End Set
    End Property
    
    Public Property cpfCtt() As String
        Get
            Return Me.cpfCttField
        End Get
        Set
            Me.cpfCttField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cpfCttSpecified() As Boolean
        Get
            Return Me.cpfCttFieldSpecified
        End Get
        Set
            Me.cpfCttFieldSpecified = value
        End Set
    End Property
    
    Public Property foneFixo() As String
        Get
            Return Me.foneFixoField
        End Get
        Set
            Me.foneFixoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property foneFixoSpecified() As Boolean
        Get
            Return Me.foneFixoFieldSpecified
        End Get
        Set
            Me.foneFixoFieldSpecified = value
        End Set
    End Property
    
    Public Property foneCel() As String
        Get
            Return Me.foneCelField
        End Get
        Set
            Me.foneCelField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property foneCelSpecified() As Boolean
        Get
            Return Me.foneCelFieldSpecified
        End Get
        Set
            Me.foneCelFieldSpecified = value
        End Set
    End Property
    
    Public Property email() As String
        Get
            Return Me.emailField
        End Get
        Set
            Me.emailField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property emailSpecified() As Boolean
        Get
            Return Me.emailFieldSpecified
        End Get
        Set
            Me.emailFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContriInfoContriInclusaoInfoCadastroInfoEFR
    
    Private ideEFRField As String
    
    Private cnpjEFRField As String
    
    Private ideEFRFieldSpecified As Boolean
    
    Private cnpjEFRFieldSpecified As Boolean
    
    Public Sub New()
        Me.ideEFRSpecified = False
        Me.cnpjEFRSpecified = False
    End Sub
    
    Public Property ideEFR() As String
        Get
            Return Me.ideEFRField
        End Get
        Set
            Me.ideEFRField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideEFRSpecified() As Boolean
        Get
            Return Me.ideEFRFieldSpecified
        End Get
        Set
            Me.ideEFRFieldSpecified = value
        End Set
    End Property
    
    Public Property cnpjEFR() As String
        Get
            Return Me.cnpjEFRField
        End Get
        Set
            Me.cnpjEFRField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cnpjEFRSpecified() As Boolean
        Get
            Return Me.cnpjEFRFieldSpecified
        End Get
        Set
            Me.cnpjEFRFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse
    
    Private cnpjSoftHouseField As String
    
    Private nmRazaoField As String
    
    Private nmContField As String
    
    Private telefoneField As String
    
    Private emailField As String
    
    Private cnpjSoftHouseFieldSpecified As Boolean
    
    Private nmRazaoFieldSpecified As Boolean
    
    Private nmContFieldSpecified As Boolean
    
    Private telefoneFieldSpecified As Boolean
    
    Private emailFieldSpecified As Boolean
    
    Public Sub New()
        Me.cnpjSoftHouseSpecified = False
        Me.nmRazaoSpecified = False
        Me.nmContSpecified = False
        Me.telefoneSpecified = False
        Me.emailSpecified = False
    End Sub
    
    Public Property cnpjSoftHouse() As String
        Get
            Return Me.cnpjSoftHouseField
        End Get
        Set
            Me.cnpjSoftHouseField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cnpjSoftHouseSpecified() As Boolean
        Get
            Return Me.cnpjSoftHouseFieldSpecified
        End Get
        Set
            Me.cnpjSoftHouseFieldSpecified = value
        End Set
    End Property
    
    Public Property nmRazao() As String
        Get
            Return Me.nmRazaoField
        End Get
        Set
            Me.nmRazaoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nmRazaoSpecified() As Boolean
        Get
            Return Me.nmRazaoFieldSpecified
        End Get
        Set
            Me.nmRazaoFieldSpecified = value
        End Set
    End Property
    
    Public Property nmCont() As String
        Get
            Return Me.nmContField
        End Get
        Set
            Me.nmContField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nmContSpecified() As Boolean
        Get
            Return Me.nmContFieldSpecified
        End Get
        Set
            Me.nmContFieldSpecified = value
        End Set
    End Property
    
    Public Property telefone() As String
        Get
            Return Me.telefoneField
        End Get
        Set
            Me.telefoneField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property telefoneSpecified() As Boolean
        Get
            Return Me.telefoneFieldSpecified
        End Get
        Set
            Me.telefoneFieldSpecified = value
        End Set
    End Property
    
    Public Property email() As String
        Get
            Return Me.emailField
        End Get
        Set
            Me.emailField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property emailSpecified() As Boolean
        Get
            Return Me.emailFieldSpecified
        End Get
        Set
            Me.emailFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
