Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Comp.Utilitarios
<ComClass()> _
Public Class GerDMS
    Implements IDisposable

    Public Sub New()
        MyBase.New()
    End Sub

#Region "Métodos Públicos"

    ''' <summary>
    ''' Cria o arquivo XML com foco na DMS
    ''' </summary>
    ''' <param name="Dados"> as informações contidas aqui tem que estar de acordo com o XSD requisitado da DMS</param>
    ''' <param name="Pasta"> Pasta destino do arquivo</param>
    ''' <param name="strEntSaida">Se for E = Entradas; Se for S = Saidas</param>
    ''' <returns>true = criado com sucesso;False = Erro na criação do arquivo</returns>
    ''' <remarks></remarks>
    Public Function CriarArquivoDMS(Dados As DMS.DeclaracaoDeServicoDms, Pasta As String, strEntSaida As String) As Boolean
        Try
            Dim Serializar As XMLSerializador = New XMLSerializador
            Serializar.NameSpaceSerializarAdd("", "")
            Dim conteudoXml As String = Serializar.Serializar(Dados)
            Dim Arquivo As WUI.CaixaDeDialogo.CaixaDeDialogo = New WUI.CaixaDeDialogo.CaixaDeDialogo
            ' The name is strEntSaida plus ddMMyyyyHHmm, so "E" gives E, then 12 digits, then
            ' .xml. HH is the 24-hour clock and there are no seconds, so calls in the same minute
            ' reuse one name. Pasta is joined with a literal backslash.
            Arquivo.SalvarArquivo(String.Format("{0}\{1}{2}.xml", Pasta, strEntSaida, Date.Now.ToString("ddMMyyyyHHmm")), conteudoXml, "UTF8")
            Return True
        Catch ex As Exception
            ' Any failure is rethrown, so the method never returns False; callers get True or an
            ' exception.
            Throw
        End Try
    End Function

#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region
End Class
