Imports System.Runtime.Serialization

Namespace PortalUauWebSite

    ''' <summary>
    ''' One installed API site to update: its physical and virtual folders, the version of its API
    ''' and its application pool.
    ''' </summary>
    <DataContract>
    Public Class PortalUAU_WS
        <DataMember>
        Public Property DirFisico As String
        <DataMember>
        Public Property DirVirtual As String
        <DataMember>
        Public Property VersaoWS As String
        <DataMember>
        Public Property PoolApplicativo As String
    End Class

    ''' <summary>
    ''' The sites found for update. The list stays Nothing until the first add and after clearing.
    ''' </summary>
    <DataContract>
    Public Class ColecaoPortalUAU_WS
        <DataMember>
        Public Property ListaWs As List(Of PortalUAU_WS)

        Public Function ObterArrayPortalUauWs() As PortalUAU_WS()
            If ListaWs Is Nothing Then Return Nothing
            Return ListaWs.ToArray
        End Function

        Public Function ObterQuantidadePortalUauWs() As Integer
            If ListaWs Is Nothing Then Return 0
            Return ListaWs.Count
        End Function

        Public Sub AdicionarPortalUauWs(ByVal portal As PortalUAU_WS)
            If ListaWs Is Nothing Then ListaWs = New List(Of PortalUAU_WS)
            If Not ListaWs.Contains(portal) Then ListaWs.Add(portal)
        End Sub

        Public Sub LimparColecaoPortalUauWs()
            ListaWs = Nothing
        End Sub
    End Class

End Namespace
