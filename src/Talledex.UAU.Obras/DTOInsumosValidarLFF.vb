' Holds one supply item tied to a company, work, process and requisition, with text descriptions
' of the work and item; ComClass exposes it to COM.
Imports System.Runtime.InteropServices
<ComClass()>
Public Class DTOInsumosValidarLFF


    Property Empresa() As Short
    Property Obra() As String
    Property DescricaoObra() As String
    Property CodigoInsumo() As String
    Property DescricaoInsumo() As String
    Property Processo() As Integer
    Property Requisicao() As Integer


End Class
