Namespace ImportacaoReembolso

''' <summary>
''' Classe padrão para retonar os objetos filhos
'''  </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ImportacaoReembResultadoExecucao
    Inherits ResultadoExecucao
    Public Sub New()
    End Sub


    ''' <summary>
    ''' Must be set, through the property or SetDataTable, before Row or RowsCount is used.
    ''' </summary>
    Private _Tabela As Data.DataTable
    ''' <summary>
    ''' Tabela com os dados do resultado.
    ''' </summary>
    Public Property Tabela() As Data.DataTable
        Get
            Return Me._Tabela
        End Get
        Set(ByVal value As Data.DataTable)
            Me._Tabela = value
        End Set
    End Property

    ''' <summary>
    ''' Método que define um datatable para o resultado.
    ''' </summary>
    ''' <param name="pTabela"></param>
    Public Sub SetDataTable(ByVal pTabela As Data.DataTable)
        Me.Tabela = pTabela
    End Sub

    ''' <summary>
    ''' Declara o objeto com uma linha da tabela.
    ''' </summary>
    ''' <param name="index">Índice da linha do resultado da DataTable.</param>
    Public Function Row(ByVal index As Integer) As ImportacaoReembolso
        ' The null checks on EMPRESA and OBRA come before the text comparisons, so the comparisons
        ' only see non-null values. If either is null or empty, an object of 0 and empty strings
        ' is returned instead of failing. index must be between 0 and RowsCount - 1. EMPRESA must
        ' fit in Short, from -32768 to 32767. VALOR_REEMBOLSO must not be null, because CStr
        ' throws on DBNull.
        If Not IsDBNull(Me.Tabela.Rows(index)("EMPRESA")) And Not IsDBNull(Me.Tabela.Rows(index)("OBRA")) AndAlso (Me.Tabela.Rows(index)("EMPRESA") <> "" And Me.Tabela.Rows(index)("OBRA") <> "") Then
            ' A null or empty INSUMO_PLANEJAMENTO becomes an empty string.
            If Not IsDBNull(Me.Tabela.Rows(index)("INSUMO_PLANEJAMENTO")) AndAlso Me.Tabela.Rows(index)("INSUMO_PLANEJAMENTO") <> "" Then
                Return New ImportacaoReembolso(CShort(Me.Tabela.Rows(index)("EMPRESA")), CStr(Me.Tabela.Rows(index)("OBRA")), CStr(Me.Tabela.Rows(index)("VALOR_REEMBOLSO")), CStr(Me.Tabela.Rows(index)("INSUMO_PLANEJAMENTO")))
            Else
                Return New ImportacaoReembolso(CShort(Me.Tabela.Rows(index)("EMPRESA")), CStr(Me.Tabela.Rows(index)("OBRA")), CStr(Me.Tabela.Rows(index)("VALOR_REEMBOLSO")), "")
            End If
        Else
            Return New ImportacaoReembolso(0, String.Empty, String.Empty, String.Empty)
        End If
       
    End Function


    ''' <summary>
    ''' Total de linhas no resultado.
    ''' </summary>
    Public ReadOnly Property RowsCount() As Integer
        Get
            Return Me.Tabela.Rows.Count
        End Get
    End Property


End Class

''' <summary>
''' Classe que controla dos dados de importação da Reembolso
''' </summary> 
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ImportacaoReembolso
    ''' <summary>
    ''' The backing field is an Integer but is only ever assigned Short values, so the getter's
    ''' narrowing never overflows.
    ''' </summary>
    Private _Empresa As Integer = 0
    Public Property Empresa() As Short
        Get
            Return Me._Empresa
        End Get
        Set(ByVal value As Short)
            Me._Empresa = value
        End Set
    End Property

    Private _Obra As String = ""
    Public Property Obra() As String
        Get
            Return Me._Obra
        End Get
        Set(ByVal value As String)
            Me._Obra = value
        End Set
    End Property

    Private _ValorReembolso As String = ""
    Public Property ValorReembolso() As String
        Get
            Return Me._ValorReembolso
        End Get
        Set(ByVal value As String)
            Me._ValorReembolso = value
        End Set
    End Property

    Private _InsumoPlanejamento As String = ""
    Public Property InsumoPlanejamento() As String
        Get
            Return Me._InsumoPlanejamento
        End Get
        Set(ByVal value As String)
            Me._InsumoPlanejamento = value
        End Set
    End Property
    ''' <summary>
    ''' Construtor para inicializar a classe.
    ''' </summary>
    ''' <remarks>Nenhuma propriedade será preenchida no objeto quando o mesmo for criado.</remarks>
    <Obsolete()> _
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Construtor para inicializar a classe.
    ''' </summary>
    ''' <param name="codEmpresa">Código da empresa.</param>
    ''' <param name="codObra">Código da Obra.</param>
    ''' <param name="valReembolso">valor de reembolso</param>
    ''' <param name="codInsumoPlanejamento">código do Insumo Planejamento</param>
    Public Sub New(ByVal codEmpresa As Short, ByVal codObra As String, ByVal valReembolso As String, ByVal codInsumoPlanejamento As String)
        Me._Empresa = codEmpresa
        Me._Obra = codObra
        Me._ValorReembolso = valReembolso
        Me._InsumoPlanejamento = codInsumoPlanejamento
    End Sub

End Class
End Namespace
