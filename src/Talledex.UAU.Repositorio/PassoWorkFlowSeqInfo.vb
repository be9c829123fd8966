Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Partial Public Class PassoWorkFlowSeqInfo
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
    ''' <param name="NumPasso_pwfs">Diz respeito a um(a) Passo del Workflow de Vendas</param>
    ''' <param name="NumWorkflow_pwfs">Diz respeito a um(a) Workflow</param>
    ''' <param name="NumVcwf_pwfs">Diz respeito a um(a) Verba do(a) Controle de Workflow de Vendas</param>
    ''' <param name="Num_pwfs">Descrição</param>
    ''' <param name="NumSeq_pwfs">Diz respeito a um(a) Sequência de Workflow de Vendas</param>
    ''' <param name="Caminho_pwfs">Caminho 0-Sim 1-Ñr</param>
    Public Sub New(ByVal NumPasso_pwfs As Short,
                           ByVal NumWorkflow_pwfs As Short,
                           ByVal NumVcwf_pwfs As Integer,
                           ByVal Num_pwfs As Integer,
                           ByVal NumSeq_pwfs As Short,
                           ByVal Caminho_pwfs As Byte)
        ' Sets every property, so NumSeq_pwfs and Caminho_pwfs can be read on objects built
        ' here. After the parameterless constructor both stay unset.
        Me.NumPasso_pwfs = NumPasso_pwfs
        Me.NumWorkflow_pwfs = NumWorkflow_pwfs
        Me.NumVcwf_pwfs = NumVcwf_pwfs
        Me.Num_pwfs = Num_pwfs
        Me.NumSeq_pwfs = NumSeq_pwfs
        Me.Caminho_pwfs = Caminho_pwfs
    End Sub
#End Region

End Class
'''<summary>
''' Código gerado automaticamente por uma ferramenta.
''' Todas as alterações feitas manualmente serão substituídas.
'''
''' Arquivo:		    PassoWorkFlowSeqInfo.vb
''' Descrição:	        Arquivo class info {NomeClasse}Info com as propriedades da classe gerada.
'''</summary>
Partial Public Class PassoWorkFlowSeqInfo

#Region " Propriedades "
    ''' <summary>
    ''' Diz respeito a um(a) Passo del Workflow de Vendas
    ''' </summary>
    Public Overridable Property NumPasso_pwfs() As Short

    ''' <summary>
    ''' Diz respeito a um(a) Workflow
    ''' </summary>
    Public Overridable Property NumWorkflow_pwfs() As Short

    ''' <summary>
    ''' Diz respeito a um(a) Verba do(a) Controle de Workflow de Vendas
    ''' </summary>
    Public Overridable Property NumVcwf_pwfs() As Integer

    ''' <summary>
    ''' Descrição
    ''' </summary>
    Public Overridable Property Num_pwfs() As Integer

    ''' <summary>
    ''' Nullable so an unset sequence number is distinct from zero.
    ''' </summary>
    Private _NumSeq_pwfs As Short?
    ''' <summary>
    ''' Diz respeito a um(a) Sequência de Workflow de Vendas
    ''' </summary>
    Public Overridable Property NumSeq_pwfs() As Short
        Get
            ' Throws InvalidOperationException when read before any assignment.
            Return _NumSeq_pwfs.Value
        End Get
        Set(ByVal value As Short)
            _NumSeq_pwfs = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable so an unset path is not confused with zero, which the summary lists as a
    ''' meaningful value.
    ''' </summary>
    Private _Caminho_pwfs As Byte?
    ''' <summary>
    ''' Caminho 0-Sim 1-Ñr
    ''' </summary>
    Public Overridable Property Caminho_pwfs() As Byte
        Get
            ' Same rule: reading before a value is set throws InvalidOperationException rather
            ' than returning 0.
            Return _Caminho_pwfs.Value
        End Get
        Set(ByVal value As Byte)
            ' Assignment cannot clear the value. Once set, the property stays readable.
            _Caminho_pwfs = value
        End Set
    End Property

#End Region

    Private _ColumnNames As _PassoWorkFlowSeq.PassoWorkFlowSeqColumnNames
    ''' <summary>
    ''' Retorna os nomes das colunas da tabela
    ''' </summary>
    Public Function ColumnNames() As _PassoWorkFlowSeq.PassoWorkFlowSeqColumnNames
        ' Built on the first call and reused for the lifetime of this object.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _PassoWorkFlowSeq.PassoWorkFlowSeqColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
