Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Partial Public Class PastaEstrutConsInfo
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
    ''' <param name="NumPasta_pec">Código de uma pasta</param>
    ''' <param name="TipoPasta_pec">Diz respeito a um(a) Tipo de Pasta da Estrutura da Consulta Geral</param>
    ''' <param name="NumEtc_pec">Código da ETC da pasta da consulta geral a ser implantada/desenvolvida</param>
    ''' <param name="UsrCad_pec">Usuário que cadastrou a pasta da estrutura</param>
    ''' <param name="DataCad_pec">Data de Cadastro da pasta da estrutura</param>
    ''' <param name="IntExtEstrut_pec">Diz respeito a um(a) Interno/Externo</param>
    ''' <param name="IntExtPasta_pec">Diz respeito a um(a) Interno/Externo Pasta da Estrutura da Consulta Geral</param>
    Public Sub New(ByVal NumPasta_pec As Integer,
                   ByVal TipoPasta_pec As Byte,
                   ByVal NumEtc_pec As Integer,
                   ByVal UsrCad_pec As String,
                   ByVal DataCad_pec As DateTime,
                   ByVal IntExtEstrut_pec As Byte,
                   ByVal IntExtPasta_pec As Byte)
        ' All seven properties are auto-implemented, so nothing here can throw. After the
        ' parameterless constructor they keep their defaults instead: 0 for numbers, Nothing
        ' for UsrCad_pec and Date.MinValue for DataCad_pec.
        Me.NumPasta_pec = NumPasta_pec
        Me.TipoPasta_pec = TipoPasta_pec
        Me.NumEtc_pec = NumEtc_pec
        ' The user string is stored as given. Nothing or empty is not rejected here.
        Me.UsrCad_pec = UsrCad_pec
        ' DateTime and Date are the same type in VB, so the parameter maps straight onto the
        ' Date property.
        Me.DataCad_pec = DataCad_pec
        ' IntExtEstrut_pec and IntExtPasta_pec are separate flags and are set independently.
        ' Neither is derived from the other.
        Me.IntExtEstrut_pec = IntExtEstrut_pec
        Me.IntExtPasta_pec = IntExtPasta_pec
    End Sub
#End Region

End Class
'''<summary>
''' Código gerado automaticamente por uma ferramenta.
''' Todas as alterações feitas manualmente serão substituídas.
'''
''' Arquivo:		    PastaEstrutConsInfo.vb
''' Descrição:	        Arquivo class info {NomeClasse}Info com as propriedades da classe gerada.
'''</summary>
Partial Public Class PastaEstrutConsInfo

#Region " Propriedades "
    ''' <summary>
    ''' Código de uma pasta
    ''' </summary>
    Public Overridable Property NumPasta_pec() As Integer

    ''' <summary>
    ''' Diz respeito a um(a) Tipo de Pasta da Estrutura da Consulta Geral
    ''' </summary>
    Public Overridable Property TipoPasta_pec() As Byte

    ''' <summary>
    ''' Código da ETC da pasta da consulta geral a ser implantada/desenvolvida
    ''' </summary>
    Public Overridable Property NumEtc_pec() As Integer

    ''' <summary>
    ''' Usuário que cadastrou a pasta da estrutura
    ''' </summary>
    Public Overridable Property UsrCad_pec() As String

    ''' <summary>
    ''' Data de Cadastro da pasta da estrutura
    ''' </summary>
    Public Overridable Property DataCad_pec() As Date

    ''' <summary>
    ''' Diz respeito a um(a) Interno/Externo
    ''' </summary>
    Public Overridable Property IntExtEstrut_pec() As Byte

    ''' <summary>
    ''' Diz respeito a um(a) Interno/Externo Pasta da Estrutura da Consulta Geral
    ''' </summary>
    Public Overridable Property IntExtPasta_pec() As Byte

#End Region

    ''' <summary>
    ''' Nothing until the first ColumnNames call.
    ''' </summary>
    Private _ColumnNames As _PastaEstrutCons.PastaEstrutConsColumnNames
    ''' <summary>
    ''' Retorna os nomes das colunas da tabela
    ''' </summary>
    Public Function ColumnNames() As _PastaEstrutCons.PastaEstrutConsColumnNames
        ' The first call builds the object and later calls reuse it, so each info object holds
        ' at most one.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _PastaEstrutCons.PastaEstrutConsColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
