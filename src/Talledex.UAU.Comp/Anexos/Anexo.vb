Imports System.Runtime.InteropServices

Namespace Anexos

    ''' <summary>
    ''' AutoDual gives COM clients a dual interface built from member order, so reordering or
    ''' removing public members changes what early-bound clients see.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class Anexo

#Region "Properties"
        Public Property ChArquivo As String
        Public Property ChGeral As String
        Public Property ChOcorrencia As String
        Public Property ConstArquivo As String
        Public Property ConstGeral As String
        Public Property ConstOcorrencia As String
        Public Property EmpresaAnexo As Integer
        Public Property ObraAnexo As String

        'TCM-953
        ''' <summary>
        ''' Acrescenta valores a um Dictionary e o retorna na colecao de anexos para inserir na tabela TabVendasAnexoInfo.Declarar como
        ''' Dim booInsAnexo As Boolean
        ''' Dim objAnexo As New Anexo
        ''' DicionarioDados = New Dictionary(Of String, Object)
        '''        DicionarioDados.Add("CamposPreenchidosCliente", 1)
        '''        DicionarioDados.Add("CamposPreenchidosJuridica", 1)
        '''       DicionarioDados.Add("CamposPreenchidosCriterios", 1)
        '''            DicionarioDados.Add("CamposPreenchidosInadimplencia", 1)
        '''        DicionarioDados.Add("CamposPreenchidosSPC", 1)
        ''' </summary>
        ''' <param name="chave"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub AddDicionarioDados(ByVal chave As String, ByVal value As Object)
            ' Created lazily, so DicionarioDados stays Nothing until the first value is added.
            If DicionarioDados Is Nothing Then
                DicionarioDados = New Dictionary(Of String, Object)
            End If

            ' Dictionary.Add throws ArgumentException on a repeated key and ArgumentNullException
            ' on a Nothing key.
            DicionarioDados.Add(chave, value)
        End Sub

        ''' <summary>
        ''' Hidden from COM because generic types cannot be exposed there; COM clients fill it only
        ''' through AddDicionarioDados.
        ''' </summary>
        <ComVisible(False)> ' Indica ao Visual Basic 6 para não expor esta propriedade
        Public Property DicionarioDados As Dictionary(Of String, Object)
#End Region

#Region "Contrutores"
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Arguments map one to one, in this order, to the properties; no value is checked.
        ''' </summary>
        Public Sub New(ByVal chArquivoRetorno As String, _
                       ByVal chGeralRetorno As String, _
                       ByVal chOcorrenciaRetorno As String, _
                       ByVal constArquivoRetorno As String, _
                       ByVal constGeralRetorno As String, _
                       ByVal constOcorrenciaRetorno As String, _
                       ByVal empresaRetorno As Integer, _
                       ByVal obraRetorno As String)
            Me.ChArquivo = chArquivoRetorno
            Me.ChGeral = chGeralRetorno
            Me.ChOcorrencia = chOcorrenciaRetorno
            Me.ConstArquivo = constArquivoRetorno
            Me.ConstGeral = constGeralRetorno
            Me.ConstOcorrencia = constOcorrenciaRetorno
            Me.EmpresaAnexo = empresaRetorno
            Me.ObraAnexo = obraRetorno
        End Sub
#End Region
    End Class
End Namespace
