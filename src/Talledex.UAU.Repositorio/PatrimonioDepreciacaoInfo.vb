Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Partial Public Class PatrimonioDepreciacaoInfo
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
    ''' <param name="DataInicio_PatDep">Data de início do período de manutenção.</param>
    ''' <param name="NumPat_PatDep">Código do item de patrimônio de depreciação que teve manutenção.</param>
    ''' <param name="DataTermino_PatDep">Data de término do período de manutenção.</param>
    ''' <param name="Valor_PatDep">Valor do equipamento.</param>
    ''' <param name="ValorManut_PatDep">Valor da manutenção.</param>
    ''' <param name="NumMnt_PatDep">Número da manutenção.</param>
    ''' <param name="UsrCad_PatDep">Usuário que cadastrou a manutenção.</param>
    ''' <param name="DataCad_PatDep">Data do cadastro da manutenção.</param>
    ''' <param name="UsrAlt_PatDep">Usuário que alterou a manutenção.</param>
    ''' <param name="DataAlt_PatDep">Data da alteração da manutenção.</param>
    ''' <param name="Observacao_PatDep">Observação referente a manutenção.</param>
    ''' <param name="Anexos_PatDep">Verifica se existe anexos vinculados</param>
    ''' <param name="Taxa_PatDep">Taxa de depreciação para determinada manutenção</param>
    ''' <param name="Prazo_PatDep">Número de meses que o item de patrimônio deverá ser depreciado</param>
    Public Sub New(ByVal DataInicio_PatDep As DateTime,
                   ByVal NumPat_PatDep As Integer,
                   ByVal DataTermino_PatDep As DateTime,
                   ByVal Valor_PatDep As Double,
                   ByVal ValorManut_PatDep As Double,
                   ByVal NumMnt_PatDep As Integer,
                   ByVal UsrCad_PatDep As String,
                   ByVal DataCad_PatDep As DateTime,
                   ByVal UsrAlt_PatDep As String,
                   ByVal DataAlt_PatDep As DateTime,
                   ByVal Observacao_PatDep As String,
                   ByVal Anexos_PatDep As Byte,
                   ByVal Taxa_PatDep As Double,
                   ByVal Prazo_PatDep As Byte)
        ' Assigns every settable property, so the six nullable-backed ones become readable.
        ' After the parameterless constructor they stay unset and their getters throw.
        Me.DataInicio_PatDep = DataInicio_PatDep
        Me.NumPat_PatDep = NumPat_PatDep
        ' No ordering check is made between DataInicio_PatDep and DataTermino_PatDep.
        Me.DataTermino_PatDep = DataTermino_PatDep
        ' Valor_PatDep is a plain Double and reads 0 when unset. ValorManut_PatDep, set next,
        ' is nullable and throws instead.
        Me.Valor_PatDep = Valor_PatDep
        Me.ValorManut_PatDep = ValorManut_PatDep
        Me.NumMnt_PatDep = NumMnt_PatDep
        Me.UsrCad_PatDep = UsrCad_PatDep
        Me.DataCad_PatDep = DataCad_PatDep
        ' This constructor always sets an alteration user and date. To keep DataAlt_PatDep
        ' unset, use the parameterless constructor and assign fields one by one.
        Me.UsrAlt_PatDep = UsrAlt_PatDep
        Me.DataAlt_PatDep = DataAlt_PatDep
        Me.Observacao_PatDep = Observacao_PatDep
        Me.Anexos_PatDep = Anexos_PatDep
        Me.Taxa_PatDep = Taxa_PatDep
        Me.Prazo_PatDep = Prazo_PatDep
    End Sub
#End Region

End Class
'''<summary>
''' Código gerado automaticamente por uma ferramenta.
''' Todas as alterações feitas manualmente serão substituídas.
'''
''' Arquivo:		    PatrimonioDepreciacaoInfo.vb
''' Descrição:	        Arquivo class info {NomeClasse}Info com as propriedades da classe gerada.
'''</summary>
Partial Public Class PatrimonioDepreciacaoInfo

#Region " Propriedades "
    ''' <summary>
    ''' Data de início do período de manutenção.
    ''' </summary>
    Public Overridable Property DataInicio_PatDep() As Date

    ''' <summary>
    ''' Código do item de patrimônio de depreciação que teve manutenção.
    ''' </summary>
    Public Overridable Property NumPat_PatDep() As Integer

    ''' <summary>
    ''' Data de término do período de manutenção.
    ''' </summary>
    Public Overridable Property DataTermino_PatDep() As Date

    ''' <summary>
    ''' Valor do equipamento.
    ''' </summary>
    Public Overridable Property Valor_PatDep() As Double

    ''' <summary>
    ''' Nullable so an unset maintenance value is distinct from 0.
    ''' </summary>
    Private _ValorManut_PatDep As Double?
    ''' <summary>
    ''' Valor da manutenção.
    ''' </summary>
    Public Overridable Property ValorManut_PatDep() As Double
        Get
            ' Throws InvalidOperationException if read before any assignment.
            Return _ValorManut_PatDep.Value
        End Get
        Set(ByVal value As Double)
            _ValorManut_PatDep = value
        End Set
    End Property

    Private _ValorTotal_PatDep As Double?
    ''' <summary>
    ''' Valor total do equipamento + o valor da manutenção
    ''' </summary>
    Public Overridable ReadOnly Property ValorTotal_PatDep() As Double
        Get
            Return _ValorTotal_PatDep.Value
        End Get
    End Property

    ''' <summary>
    ''' The maintenance number follows the same nullable rule. Reading it unset throws.
    ''' </summary>
    Private _NumMnt_PatDep As Integer?
    ''' <summary>
    ''' Número da manutenção.
    ''' </summary>
    Public Overridable Property NumMnt_PatDep() As Integer
        Get
            Return _NumMnt_PatDep.Value
        End Get
        Set(ByVal value As Integer)
            _NumMnt_PatDep = value
        End Set
    End Property

    ''' <summary>
    ''' Usuário que cadastrou a manutenção.
    ''' </summary>
    Public Overridable Property UsrCad_PatDep() As String

    ''' <summary>
    ''' Data do cadastro da manutenção.
    ''' </summary>
    Public Overridable Property DataCad_PatDep() As Date

    ''' <summary>
    ''' Usuário que alterou a manutenção.
    ''' </summary>
    Public Overridable Property UsrAlt_PatDep() As String

    ''' <summary>
    ''' Nullable date, so unset is kept apart from Date.MinValue, which the non-nullable
    ''' DataCad_PatDep shows by default.
    ''' </summary>
    Private _DataAlt_PatDep As Date?
    ''' <summary>
    ''' Data da alteração da manutenção.
    ''' </summary>
    Public Overridable Property DataAlt_PatDep() As Date
        Get
            ' Throws when no alteration date was assigned, rather than returning
            ' Date.MinValue.
            Return _DataAlt_PatDep.Value
        End Get
        Set(ByVal value As Date)
            _DataAlt_PatDep = value
        End Set
    End Property

    ''' <summary>
    ''' Observação referente a manutenção.
    ''' </summary>
    Public Overridable Property Observacao_PatDep() As String

    ''' <summary>
    ''' The attachment indicator is nullable. Reading it before assignment throws.
    ''' </summary>
    Private _Anexos_PatDep As Byte?
    ''' <summary>
    ''' Verifica se existe anexos vinculados
    ''' </summary>
    Public Overridable Property Anexos_PatDep() As Byte
        Get
            Return _Anexos_PatDep.Value
        End Get
        Set(ByVal value As Byte)
            _Anexos_PatDep = value
        End Set
    End Property

    ''' <summary>
    ''' The rate is nullable so a rate of 0 can be told apart from no rate at all.
    ''' </summary>
    Private _Taxa_PatDep As Double?
    ''' <summary>
    ''' Taxa de depreciação para determinada manutenção
    ''' </summary>
    Public Overridable Property Taxa_PatDep() As Double
        Get
            ' Throws InvalidOperationException when no rate was ever assigned.
            Return _Taxa_PatDep.Value
        End Get
        Set(ByVal value As Double)
            _Taxa_PatDep = value
        End Set
    End Property

    ''' <summary>
    ''' The Byte range limits the term to 0 to 255 months. It is nullable so unset differs from
    ''' 0.
    ''' </summary>
    Private _Prazo_PatDep As Byte?
    ''' <summary>
    ''' Número de meses que o item de patrimônio deverá ser depreciado
    ''' </summary>
    Public Overridable Property Prazo_PatDep() As Byte
        Get
            ' Reading an unset term throws.
            Return _Prazo_PatDep.Value
        End Get
        Set(ByVal value As Byte)
            _Prazo_PatDep = value
        End Set
    End Property

#End Region

    Private _ColumnNames As _PatrimonioDepreciacao.PatrimonioDepreciacaoColumnNames
    ''' <summary>
    ''' Retorna os nomes das colunas da tabela
    ''' </summary>
    Public Function ColumnNames() As _PatrimonioDepreciacao.PatrimonioDepreciacaoColumnNames
        ' Created on the first call and reused afterwards for this object.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _PatrimonioDepreciacao.PatrimonioDepreciacaoColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
