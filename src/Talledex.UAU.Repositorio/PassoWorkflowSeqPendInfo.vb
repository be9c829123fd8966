Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Partial Public Class PassoWorkflowSeqPendInfo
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
    ''' <param name="NumVtwf_pwsp">Descrição</param>
    ''' <param name="NumPasso_pwsp">Diz respeito a um(a) Passo de WorkFlow de Vendas Pendente</param>
    ''' <param name="Num_pwsp">Código da sequência de workflow seq pend</param>
    ''' <param name="NumSeq_pwsp">Diz respeito a um(a) Sequência de Workflow de Vendas Pendente</param>
    ''' <param name="Caminho_pwsp">Caminho 0-Sim 1-Nao</param>
    Public Sub New(ByVal NumVtwf_pwsp As Integer,
                           ByVal NumPasso_pwsp As Short,
                           ByVal Num_pwsp As Integer,
                           ByVal NumSeq_pwsp As Short,
                           ByVal Caminho_pwsp As Byte)
        ' Assigns all five properties, so none of the nullable-backed ones is left unset.
        Me.NumVtwf_pwsp = NumVtwf_pwsp
        Me.NumPasso_pwsp = NumPasso_pwsp
        Me.Num_pwsp = Num_pwsp
        Me.NumSeq_pwsp = NumSeq_pwsp
        Me.Caminho_pwsp = Caminho_pwsp
    End Sub
#End Region

End Class
'''<summary>
''' Código gerado automaticamente por uma ferramenta.
''' Todas as alterações feitas manualmente serão substituídas.
'''
''' Arquivo:		    PassoWorkflowSeqPendInfo.vb
''' Descrição:	        Arquivo class info {NomeClasse}Info com as propriedades da classe gerada.
'''</summary>
Partial Public Class PassoWorkflowSeqPendInfo

#Region " Propriedades "
    ''' <summary>
    ''' Descrição
    ''' </summary>
    Public Overridable Property NumVtwf_pwsp() As Integer

    ''' <summary>
    ''' Diz respeito a um(a) Passo de WorkFlow de Vendas Pendente
    ''' </summary>
    Public Overridable Property NumPasso_pwsp() As Short

    ''' <summary>
    ''' Código da sequência de workflow seq pend
    ''' </summary>
    Public Overridable Property Num_pwsp() As Integer

    ''' <summary>
    ''' Nullable backing field, so unset and zero are different states. The getter enforces
    ''' that.
    ''' </summary>
    Private _NumSeq_pwsp As Short?
    ''' <summary>
    ''' Diz respeito a um(a) Sequência de Workflow de Vendas Pendente
    ''' </summary>
    Public Overridable Property NumSeq_pwsp() As Short
        Get
            ' Throws InvalidOperationException if NumSeq_pwsp was never assigned, e.g. after
            ' the parameterless constructor.
            Return _NumSeq_pwsp.Value
        End Get
        Set(ByVal value As Short)
            _NumSeq_pwsp = value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as _NumSeq_pwsp. Zero is a listed path value, so it cannot stand for
    ''' missing.
    ''' </summary>
    Private _Caminho_pwsp As Byte?
    ''' <summary>
    ''' Caminho 0-Sim 1-Nao
    ''' </summary>
    Public Overridable Property Caminho_pwsp() As Byte
        Get
            ' Reading before assignment throws instead of yielding a default path.
            Return _Caminho_pwsp.Value
        End Get
        Set(ByVal value As Byte)
            ' Once set, the value cannot be reset to unset through this setter.
            _Caminho_pwsp = value
        End Set
    End Property

#End Region

    Private _ColumnNames As _PassoWorkflowSeqPend.PassoWorkflowSeqPendColumnNames
    ''' <summary>
    ''' Retorna os nomes das colunas da tabela
    ''' </summary>
    Public Function ColumnNames() As _PassoWorkflowSeqPend.PassoWorkflowSeqPendColumnNames
        ' Only the first call creates the column-name object. Later calls return the cached
        ' one.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _PassoWorkflowSeqPend.PassoWorkflowSeqPendColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
