''' <summary>
''' Carries the settings for one declaration run as plain auto-properties with no logic. Callers
''' fill the fields and other code reads them. ComClass exposes the class and its properties to COM
''' clients. Short, String and Byte values keep their language defaults (0 or Nothing) until
''' assigned.
''' </summary>
<ComClass()>
Public Class DTODeclanRJ
    ''' <summary>
    ''' ComClass needs a public parameterless constructor so COM clients can create the object.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Property empresa As Short
    Public Property AnoReferencia As String
    Public Property DeclaRetificadora As String
    Public Property RegimeContribuinte As String
    Public Property NomeRepresentante As String
    Public Property DDDRepresentante As String
    Public Property TelRepresentante As String
    Public Property NomeContabilista As String
    Public Property DDDContabilista As String
    Public Property TelContabilista As String
    Public Property DeclaracaoBaixa As String
    Public Property DataEncerramento As String
    Public Property EstabEstado As String
    Public Property EstabNacional As String
    ''' <summary>
    ''' These seven Byte properties default to 0, so an unset option reads as 0 rather than Nothing.
    ''' </summary>
    Public Property OperacaoServIcms As Byte
    Public Property OperacaoServNReg As Byte
    Public Property IndComerAgro As Byte
    Public Property EnergiaTranspCom As Byte
    Public Property AgroPesqSNota As Byte
    Public Property ContribuinteDispIE As Byte
    Public Property ContribRecIcmsDev As Byte
    Public Property EmpresasSelecionadas As String
    Public Property CfopsEntradasEstado As String
    Public Property CfopsEntradasForaEstado As String
    Public Property CfopsSaidaEstado As String
    Public Property CfopsAtivoImobilizado As String
    Public Property CfopsUsoConsumo As String
    Public Property CfopsReceitaBruta As String
End Class
