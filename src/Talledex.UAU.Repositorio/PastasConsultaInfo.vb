Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Partial Public Class PastasConsultaInfo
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
    ''' <param name="Num_pst">Código da pasta da consulta</param>
    ''' <param name="Tipo_pst">Tipo de Pasta.</param>
    ''' <param name="NumPastaPai_pst">Número da Pasta Pai(superior).</param>
    ''' <param name="TipoPastaPai_pst">Tipo da pasta pai.</param>
    ''' <param name="Descr_pst">Descrição da Pasta</param>
    ''' <param name="UsrCad_pst">Usuário que cadastrou a pasta da estrutura</param>
    ''' <param name="DataCad_pst">Data de Cadastro da pasta da estrutura</param>
    ''' <param name="IntExt_pst">Diz respeito a um(a) Interno/Externo Pasta da Estrutura da Consulta Geral</param>
    ''' <param name="IntExtPastaPai_pst">Flag para a tabela pastas de consulta(PastasConsulta) que representa se ela é interna(INTERNA) ou externa(EXTERNA).</param>
    Public Sub New(ByVal Num_pst As Integer,
                   ByVal Tipo_pst As Byte,
                   ByVal NumPastaPai_pst As Integer,
                   ByVal TipoPastaPai_pst As Byte,
                   ByVal Descr_pst As String,
                   ByVal UsrCad_pst As String,
                   ByVal DataCad_pst As DateTime,
                   ByVal IntExt_pst As Byte,
                   ByVal IntExtPastaPai_pst As Byte)
        ' Assigns all nine properties, so the three nullable-backed parent fields become
        ' readable. After the parameterless constructor they stay unset and their getters
        ' throw.
        Me.Num_pst = Num_pst
        Me.Tipo_pst = Tipo_pst
        ' This constructor cannot leave NumPastaPai_pst unset, so some Integer must always be
        ' passed for the parent number.
        Me.NumPastaPai_pst = NumPastaPai_pst
        Me.TipoPastaPai_pst = TipoPastaPai_pst
        Me.Descr_pst = Descr_pst
        Me.UsrCad_pst = UsrCad_pst
        Me.DataCad_pst = DataCad_pst
        Me.IntExt_pst = IntExt_pst
        Me.IntExtPastaPai_pst = IntExtPastaPai_pst
    End Sub
#End Region

End Class
'''<summary>
''' Código gerado automaticamente por uma ferramenta.
''' Todas as alterações feitas manualmente serão substituídas.
'''
''' Arquivo:		    PastasConsultaInfo.vb
''' Descrição:	        Arquivo class info {NomeClasse}Info com as propriedades da classe gerada.
'''</summary>
Partial Public Class PastasConsultaInfo

#Region " Propriedades "
    ''' <summary>
    ''' Código da pasta da consulta
    ''' </summary>
    Public Overridable Property Num_pst() As Integer

    ''' <summary>
    ''' Tipo de Pasta.
    ''' </summary>
    Public Overridable Property Tipo_pst() As Byte

    ''' <summary>
    ''' Nullable so a parent number that was never assigned is distinguished from 0.
    ''' </summary>
    Private _NumPastaPai_pst As Integer?
    ''' <summary>
    ''' Número da Pasta Pai(superior).
    ''' </summary>
    Public Overridable Property NumPastaPai_pst() As Integer
        Get
            ' Throws InvalidOperationException when no parent number was ever set. 0 comes
            ' back only if 0 was assigned.
            Return _NumPastaPai_pst.Value
        End Get
        Set(ByVal value As Integer)
            _NumPastaPai_pst = value
        End Set
    End Property

    ''' <summary>
    ''' The parent type follows the same unset-versus-zero rule as the parent number.
    ''' </summary>
    Private _TipoPastaPai_pst As Byte?
    ''' <summary>
    ''' Tipo da pasta pai.
    ''' </summary>
    Public Overridable Property TipoPastaPai_pst() As Byte
        Get
            ' Reading before assignment throws.
            Return _TipoPastaPai_pst.Value
        End Get
        Set(ByVal value As Byte)
            _TipoPastaPai_pst = value
        End Set
    End Property

    ''' <summary>
    ''' Descrição da Pasta
    ''' </summary>
    Public Overridable Property Descr_pst() As String

    ''' <summary>
    ''' Usuário que cadastrou a pasta da estrutura
    ''' </summary>
    Public Overridable Property UsrCad_pst() As String

    ''' <summary>
    ''' Data de Cadastro da pasta da estrutura
    ''' </summary>
    Public Overridable Property DataCad_pst() As Date

    ''' <summary>
    ''' Diz respeito a um(a) Interno/Externo Pasta da Estrutura da Consulta Geral
    ''' </summary>
    Public Overridable Property IntExt_pst() As Byte

    ''' <summary>
    ''' Third nullable parent field. The folder's own IntExt_pst is a plain Byte and can always
    ''' be read.
    ''' </summary>
    Private _IntExtPastaPai_pst As Byte?
    ''' <summary>
    ''' Flag para a tabela pastas de consulta(PastasConsulta) que representa se ela é interna(INTERNA) ou externa(EXTERNA).
    ''' </summary>
    Public Overridable Property IntExtPastaPai_pst() As Byte
        Get
            ' Throws InvalidOperationException if unset, unlike IntExt_pst, which returns 0 by
            ' default.
            Return _IntExtPastaPai_pst.Value
        End Get
        Set(ByVal value As Byte)
            _IntExtPastaPai_pst = value
        End Set
    End Property

#End Region

    Private _ColumnNames As _PastasConsulta.PastasConsultaColumnNames
    ''' <summary>
    ''' Retorna os nomes das colunas da tabela
    ''' </summary>
    Public Function ColumnNames() As _PastasConsulta.PastasConsultaColumnNames
        ' Created once on first use and cached for this object.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _PastasConsulta.PastasConsultaColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
