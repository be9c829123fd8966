Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Partial Public Class PatrimonioHorasServInfo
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
    ''' <param name="Num_phs">Número do registro</param>
    ''' <param name="Empresa_phs">Diz respeito a um(a) Empresa</param>
    ''' <param name="Obra_phs">Diz respeito a um(a) Obra</param>
    ''' <param name="NumPat_phs">Código do patrimônio</param>
    ''' <param name="Item_phs">Diz respeito a um(a) Item do Contrato</param>
    ''' <param name="Contrato_phs">Diz respeito a um(a) Contrato</param>
    ''' <param name="Produto_phs">Diz respeito a um(a) Produtos</param>
    ''' <param name="Serv_phs">Serviço</param>
    ''' <param name="Data_phs">Data</param>
    ''' <param name="Horas_phs">Horas</param>
    Public Sub New(ByVal Num_phs As Integer,
                   ByVal Empresa_phs As Short,
                   ByVal Obra_phs As String,
                   ByVal NumPat_phs As Integer,
                   ByVal Item_phs As String,
                   ByVal Contrato_phs As Integer,
                   ByVal Produto_phs As Integer,
                   ByVal Serv_phs As String,
                   ByVal Data_phs As DateTime,
                   ByVal Horas_phs As String)
        ' All ten properties are auto-implemented, so none can throw on read. After the
        ' parameterless constructor, numbers read 0, strings Nothing and Data_phs
        ' Date.MinValue.
        Me.Num_phs = Num_phs
        Me.Empresa_phs = Empresa_phs
        ' Obra_phs and Item_phs are strings while Contrato_phs and Produto_phs are integers,
        ' matching the parameter types. Values are stored without trimming or validation.
        Me.Obra_phs = Obra_phs
        Me.NumPat_phs = NumPat_phs
        Me.Item_phs = Item_phs
        Me.Contrato_phs = Contrato_phs
        Me.Produto_phs = Produto_phs
        ' Serv_phs is stored as given. No lookup or format check happens here.
        Me.Serv_phs = Serv_phs
        Me.Data_phs = Data_phs
        ' Horas_phs is held as a String, not a number, so no parsing or range check happens
        ' here. Whatever text is passed is kept as is.
        Me.Horas_phs = Horas_phs
    End Sub
#End Region

End Class
'''<summary>
''' Código gerado automaticamente por uma ferramenta.
''' Todas as alterações feitas manualmente serão substituídas.
'''
''' Arquivo:		    PatrimonioHorasServInfo.vb
''' Descrição:	        Arquivo class info {NomeClasse}Info com as propriedades da classe gerada.
'''</summary>
Partial Public Class PatrimonioHorasServInfo

#Region " Propriedades "
    ''' <summary>
    ''' Número do registro
    ''' </summary>
    Public Overridable Property Num_phs() As Integer

    ''' <summary>
    ''' Diz respeito a um(a) Empresa
    ''' </summary>
    Public Overridable Property Empresa_phs() As Short

    ''' <summary>
    ''' Diz respeito a um(a) Obra
    ''' </summary>
    Public Overridable Property Obra_phs() As String

    ''' <summary>
    ''' Código do patrimônio
    ''' </summary>
    Public Overridable Property NumPat_phs() As Integer

    ''' <summary>
    ''' Diz respeito a um(a) Item do Contrato
    ''' </summary>
    Public Overridable Property Item_phs() As String

    ''' <summary>
    ''' Diz respeito a um(a) Contrato
    ''' </summary>
    Public Overridable Property Contrato_phs() As Integer

    ''' <summary>
    ''' Diz respeito a um(a) Produtos
    ''' </summary>
    Public Overridable Property Produto_phs() As Integer

    ''' <summary>
    ''' Serviço
    ''' </summary>
    Public Overridable Property Serv_phs() As String

    ''' <summary>
    ''' Data
    ''' </summary>
    Public Overridable Property Data_phs() As Date

    ''' <summary>
    ''' Horas
    ''' </summary>
    Public Overridable Property Horas_phs() As String

#End Region

    ''' <summary>
    ''' Nothing until ColumnNames is first called.
    ''' </summary>
    Private _ColumnNames As _PatrimonioHorasServ.PatrimonioHorasServColumnNames
    ''' <summary>
    ''' Retorna os nomes das colunas da tabela
    ''' </summary>
    Public Function ColumnNames() As _PatrimonioHorasServ.PatrimonioHorasServColumnNames
        ' Built on the first call. Later calls return the same instance for this object.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _PatrimonioHorasServ.PatrimonioHorasServColumnNames()
        End If
        Return _ColumnNames
    End Function
End Class
