Imports Talledex.UAU.Comp

<ComClass()> _
Public Class DIEFbase : Inherits EstruturaBase

    ' A creatable COM class must have a Public Sub New() 
    ' with no parameters, otherwise, the class will not be 
    ' registered in the COM registry and cannot be created 
    ' via CreateObject.
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' These start as Nothing, and regEMP must be set before getNomeArquivo is read.
    ''' </summary>
    Public Property regEMP As RegEMP
    Public Property regCTD As RegCTD
    Public Property regFIM As RegFIM

    Public Overrides ReadOnly Property getNomeArquivo As String
        Get
            Dim nomeArquivo As String
            ' Val keeps only the leading number and drops leading zeros, so IE "0012345" gives
            ' "DIEF_12345".
            nomeArquivo = "DIEF_" & Val(regEMP.IE.Valor)
            nomeArquivo = nomeArquivo.Replace(".", "")
            nomeArquivo = nomeArquivo.Replace(",", "")
            ' The month is not padded, so month 3 gives "_3_".
            nomeArquivo = nomeArquivo & "_" & Month(regEMP.DIni.Valor) & "_" & Year(regEMP.DIni.Valor) & ".txt"

            Return nomeArquivo
        End Get
    End Property

End Class
