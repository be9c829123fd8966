Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Partial Public Class PastasConsultaGeralInfo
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
    ''' <param name="Cod_pcg">Código da pasta da consulta geral</param>
    ''' <param name="Descr_pcg">Descrição da pasta da consulta</param>
    ''' <param name="UsrCad_pcg">Usuário que cadastrou a estrutura da consulta</param>
    ''' <param name="DataCad_pcg">Data de Cadastro da estrutura da consulta</param>
    ''' <param name="IntExt_pcg">Diz respeito a um(a) Interno/Externo</param>
    Public Sub New(ByVal Cod_pcg As String,
                   ByVal Descr_pcg As String,
                   ByVal UsrCad_pcg As String,
                   ByVal DataCad_pcg As DateTime,
                   ByVal IntExt_pcg As Byte)
        ' Every property here is auto-implemented, so an object from the parameterless
        ' constructor reads defaults (Nothing strings, 0, Date.MinValue) rather than throwing.
        Me.Cod_pcg = Cod_pcg
        ' Strings are stored without checks. Nothing, empty or overlong values pass through
        ' unchanged.
        Me.Descr_pcg = Descr_pcg
        Me.UsrCad_pcg = UsrCad_pcg
        ' The DateTime parameter and the Date property are the same type, so no conversion
        ' happens.
        Me.DataCad_pcg = DataCad_pcg
        ' IntExt_pcg accepts any Byte. No range is enforced here.
        Me.IntExt_pcg = IntExt_pcg
    End Sub
#End Region

End Class
'''<summary>
''' Código gerado automaticamente por uma ferramenta.
''' Todas as alterações feitas manualmente serão substituídas.
'''
''' Arquivo:		    PastasConsultaGeralInfo.vb
''' Descrição:	        Arquivo class info {NomeClasse}Info com as propriedades da classe gerada.
'''</summary>
Partial Public Class PastasConsultaGeralInfo

#Region " Propriedades "
    ''' <summary>
    ''' Código da pasta da consulta geral
    ''' </summary>
    Public Overridable Property Cod_pcg() As String

    ''' <summary>
    ''' Descrição da pasta da consulta
    ''' </summary>
    Public Overridable Property Descr_pcg() As String

    ''' <summary>
    ''' Usuário que cadastrou a estrutura da consulta
    ''' </summary>
    Public Overridable Property UsrCad_pcg() As String

    ''' <summary>
    ''' Data de Cadastro da estrutura da consulta
    ''' </summary>
    Public Overridable Property DataCad_pcg() As Date

    ''' <summary>
    ''' Diz respeito a um(a) Interno/Externo
    ''' </summary>
    Public Overridable Property IntExt_pcg() As Byte

#End Region

    ''' <summary>
    ''' Filled on the first ColumnNames call.
    ''' </summary>
    Private _ColumnNames As _PastasConsultaGeral.PastasConsultaGeralColumnNames
    ''' <summary>
    ''' Retorna os nomes das colunas da tabela
    ''' </summary>
    Public Function ColumnNames() As _PastasConsultaGeral.PastasConsultaGeralColumnNames
        ' Only the first call allocates. Each later call on this object returns the same
        ' instance.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _PastasConsultaGeral.PastasConsultaGeralColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
