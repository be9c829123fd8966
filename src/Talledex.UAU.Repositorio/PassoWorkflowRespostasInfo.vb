Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Partial Public Class PassoWorkflowRespostasInfo
    Inherits Info

#Region " Construtores "
    ''' <summary>
    ''' Construtor
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Construtor
    ''' </summary>
    ''' <param name="NumVcwf_pwr">Diz respeito a um(a) Verba do(a) Controle de Workflow de Vendas</param>
    ''' <param name="NumWorkflow_pwr">Diz respeito a um(a) Workflow</param>
    ''' <param name="NumPasso_pwr">Informa o número do passo da tabela de Workflow</param>
    ''' <param name="NumResp_pwr">Diz respeito a um(a) Resposta de Passo de Workflow</param>
    ''' <param name="TipoResp_pwr">Informa o Tipo de Resposta. 1 para Sim, 2 para Não.</param>
    ''' <param name="CodCateg_pwr">Código da Categoria</param>
    ''' <param name="DataCad_pwr">Data de cadastro da Resposta do Passo do Workflow</param>
    ''' <param name="UsrCad_pwr">Diz respeito a um(a) Usuário</param>
    Public Sub New(ByVal NumVcwf_pwr As Integer,
                   ByVal NumWorkflow_pwr As Short,
                   ByVal NumPasso_pwr As Short,
                   ByVal NumResp_pwr As Short,
                   ByVal TipoResp_pwr As Byte,
                   ByVal CodCateg_pwr As String,
                   ByVal CategVinculada_pwr As Byte,
                   ByVal DataCad_pwr As DateTime,
                   ByVal UsrCad_pwr As String)
        ' Assigns every property, including the nullable-backed CategVinculada_pwr, so an
        ' object built here can read all of them. The parameterless constructor leaves
        ' CategVinculada_pwr unset.
        Me.NumVcwf_pwr = NumVcwf_pwr
        Me.NumWorkflow_pwr = NumWorkflow_pwr
        Me.NumPasso_pwr = NumPasso_pwr
        Me.NumResp_pwr = NumResp_pwr
        Me.TipoResp_pwr = TipoResp_pwr
        Me.CodCateg_pwr = CodCateg_pwr
        Me.CategVinculada_pwr = CategVinculada_pwr
        Me.DataCad_pwr = DataCad_pwr
        Me.UsrCad_pwr = UsrCad_pwr
    End Sub
#End Region

End Class
'''<summary>
''' Código gerado automaticamente por uma ferramenta.
''' Todas as alterações feitas manualmente serão substituídas.
'''
''' Arquivo:		    PassoWorkflowRespostasInfo.vb
''' Descrição:	        Arquivo class info {NomeClasse}Info com as propriedades da classe gerada.
'''</summary>
Partial Public Class PassoWorkflowRespostasInfo

#Region " Propriedades "
    ''' <summary>
    ''' Sequencial de Workflow
    ''' </summary>
    Public Overridable Property NumVcwf_pwr() As Integer
    ''' <summary>
    ''' Número(código) do workflow a ser validado pelo sistema
    ''' </summary>
    Public Overridable Property NumWorkflow_pwr() As Short
    ''' <summary>
    ''' Número do passo do workflow a ser validado pelo sistema
    ''' </summary>
    Public Overridable Property NumPasso_pwr() As Short

    ''' <summary>
    ''' Número da resposta do passo
    ''' </summary>
    Public Overridable Property NumResp_pwr() As Short

    ''' <summary>
    ''' Tipo da resposta
    ''' </summary>
    Public Overridable Property TipoResp_pwr() As Byte
    ''' <summary>
    ''' Código da categoria
    ''' </summary>
    Public Overridable Property CodCateg_pwr() As String

    ''' <summary>
    ''' Nullable backing field, so a value that was never set stays distinct from zero while the
    ''' public property still exposes a plain Byte.
    ''' </summary>
    Private _CategVinculada_pwr As Byte?
    ''' <summary>
    ''' Código da categoria vinculada
    ''' </summary>
    Public Overridable Property CategVinculada_pwr() As Byte
        Get
            ' Reading before any assignment throws InvalidOperationException from Nullable(Of
            ' Byte).Value. Zero comes back only when zero was actually set.
            Return _CategVinculada_pwr.Value
        End Get
        Set(ByVal value As Byte)
            ' Any Byte, zero included, marks the value as set. This property gives no way back
            ' to unset.
            _CategVinculada_pwr = value
        End Set
    End Property

    ''' <summary>
    ''' Data de cadastro da resposta do Passo.
    ''' </summary>
    Public Overridable Property DataCad_pwr() As Date
    ''' <summary>
    ''' Usuário que cadastrou a resposta do passo
    ''' </summary>
    Public Overridable Property UsrCad_pwr() As String

#End Region

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called.
    ''' </summary>
    Private _ColumnNames As _PassoWorkflowRespostas.PassoWorkflowRespostasColumnNames
    ''' <summary>
    ''' Retorna os nomes das colunas da tabela
    ''' </summary>
    Public Function ColumnNames() As _PassoWorkflowRespostas.PassoWorkflowRespostasColumnNames
        ' Created on the first call only. Every later call on this object returns that same
        ' instance instead of building a new one.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _PassoWorkflowRespostas.PassoWorkflowRespostasColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
