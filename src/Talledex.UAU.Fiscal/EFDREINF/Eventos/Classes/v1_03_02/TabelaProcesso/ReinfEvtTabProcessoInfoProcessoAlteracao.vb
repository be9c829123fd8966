' Represents the alteracao choice of infoProcesso, pairing an ideProcesso object with a
' novaValidade of type TPeriodoValidade from the Tipos namespace. The XmlSerializer treats both as
' optional through XmlIgnore Specified flags that start False. Each flag must be set True before
' its member appears in the output.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.v1_03_02.Tipos

Namespace EFDREINF.Eventos.Classes.v1_03_02.TabelaProcesso
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
 System.SerializableAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtTabProcessoInfoProcessoAlteracao

    Private _ideProcesso As ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcesso

    Private _ideProcessoSpecified As Boolean

    Private _novaValidade As TPeriodoValidade

    Private _novaValidadeSpecified As Boolean

    ''' <summary>
    ''' Neither object is created here. Code filling in an alteracao must assign new ideProcesso and
    ''' novaValidade instances before setting their fields, or those property accesses throw
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.ideProcessoSpecified = False
        Me.novaValidadeSpecified = False
    End Sub

    Public Property ideProcesso() As ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcesso
        Get
            Return Me._ideProcesso
        End Get
        Set
            Me._ideProcesso = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property ideProcessoSpecified() As Boolean
        Get
            Return Me._ideProcessoSpecified
        End Get
        Set
            Me._ideProcessoSpecified = value
        End Set
    End Property

    Public Property novaValidade() As TPeriodoValidade
        Get
            Return Me._novaValidade
        End Get
        Set
            Me._novaValidade = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property novaValidadeSpecified() As Boolean
        Get
            Return Me._novaValidadeSpecified
        End Get
        Set
            Me._novaValidadeSpecified = value
        End Set
    End Property
End Class
End Namespace
