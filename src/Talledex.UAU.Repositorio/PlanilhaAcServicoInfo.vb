' Carries one row of a service sheet: Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas,
' Periodo_pas, Num_pas, Qtde_pas, registration date and user, Sequencia_pas, an external
' integration code and the OrigemOrc_pas flag. Each value sits behind an Overridable property
' whose setter only stores it, with no validation or derived values. The full constructor fills
' all thirteen properties, and ColumnNames caches one PlanilhaAcServicoColumnNames object per
' instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual lays out the COM class interface in member declaration order, so reordering members
''' affects early-bound COM clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PlanilhaAcServicoInfo
    Inherits Info
#Region " _Empresa_pas (short) "
    ''' <summary>
    ''' Private backing fields, unlike the Pix classes, so derived types can reach values only
    ''' through the Overridable properties.
    ''' </summary>
    Private _Empresa_pas As short
    Public Overridable Property Empresa_pas() As short
        Get
            Return _Empresa_pas
        End Get
        Set(ByVal Value As short)
            _Empresa_pas = Value
        End Set
    End Property
#End Region
#Region " _Obra_pas (string) "
    Private _Obra_pas As string
    Public Overridable Property Obra_pas() As string
        Get
            Return _Obra_pas
        End Get
        Set(ByVal Value As string)
            _Obra_pas = Value
        End Set
    End Property
#End Region
#Region " _NumOrca_pas (int) "
    ''' <summary>
    ''' NumOrca_pas and Num_pas are Integer with no range or uniqueness check; duplicates are not
    ''' detected here.
    ''' </summary>
    Private _NumOrca_pas As Integer
    Public Overridable Property NumOrca_pas() As Integer
        Get
            Return _NumOrca_pas
        End Get
        Set(ByVal Value As Integer)
            _NumOrca_pas = Value
        End Set
    End Property
#End Region
#Region " _Serv_pas (string) "
    Private _Serv_pas As string
    Public Overridable Property Serv_pas() As string
        Get
            Return _Serv_pas
        End Get
        Set(ByVal Value As string)
            _Serv_pas = Value
        End Set
    End Property
#End Region
#Region " _Item_pas (string) "
    Private _Item_pas As string
    Public Overridable Property Item_pas() As string
        Get
            Return _Item_pas
        End Get
        Set(ByVal Value As string)
            _Item_pas = Value
        End Set
    End Property
#End Region
#Region " _Periodo_pas (DateTime) "
    ''' <summary>
    ''' Full DateTime kept as assigned; the setter does not normalize it to the start of a period,
    ''' so two values in the same month can differ.
    ''' </summary>
    Private _Periodo_pas As DateTime
    Public Overridable Property Periodo_pas() As DateTime
        Get
            Return _Periodo_pas
        End Get
        Set(ByVal Value As DateTime)
            _Periodo_pas = Value
        End Set
    End Property
#End Region
#Region " _Num_pas (int) "
    Private _Num_pas As Integer
    Public Overridable Property Num_pas() As Integer
        Get
            Return _Num_pas
        End Get
        Set(ByVal Value As Integer)
            _Num_pas = Value
        End Set
    End Property
#End Region
#Region " _Qtde_pas (double) "
    ''' <summary>
    ''' Quantity as Double, so fractional amounts are allowed but decimal values are approximate;
    ''' for example, 0.1 * 3 gives 0.30000000000000004.
    ''' </summary>
    Private _Qtde_pas As Double
    Public Overridable Property Qtde_pas() As Double
        Get
            Return _Qtde_pas
        End Get
        Set(ByVal Value As Double)
            _Qtde_pas = Value
        End Set
    End Property
#End Region
#Region " _DataCad_pas (DateTime) "
    Private _DataCad_pas As DateTime
    ''' <summary>
    ''' Data do cadastro
    ''' </summary>    
    Public Overridable Property DataCad_pas() As DateTime
        Get
            Return _DataCad_pas
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_pas = Value
        End Set
    End Property
#End Region
#Region " _UsrCad_pas (string) "
    ''' <summary>
    ''' The class never fills this itself; the stored name is whatever the caller or loader assigns.
    ''' </summary>
    Private _UsrCad_pas As string
    ''' <summary>
    ''' Quando novo registro é criado, o campo receberá o nome do usuario que criou o registro.
    ''' </summary>    
    Public Overridable Property UsrCad_pas() As string
        Get
            Return _UsrCad_pas
        End Get
        Set(ByVal Value As string)
            _UsrCad_pas = Value
        End Set
    End Property
#End Region
#Region " _Sequencia_pas (string) "
    ''' <summary>
    ''' Kept as a string, so ordinal ordering is textual: "10" sorts before "9".
    ''' </summary>
    Private _Sequencia_pas As string
    Public Overridable Property Sequencia_pas() As string
        Get
            Return _Sequencia_pas
        End Get
        Set(ByVal Value As string)
            _Sequencia_pas = Value
        End Set
    End Property
#End Region
#Region " _CodExternoInteg_pas (string) "
    Private _CodExternoInteg_pas As string
    ''' <summary>
    ''' Código externo para integração com outro sistema
    ''' </summary>    
    Public Overridable Property CodExternoInteg_pas() As string
        Get
            Return _CodExternoInteg_pas
        End Get
        Set(ByVal Value As string)
            _CodExternoInteg_pas = Value
        End Set
    End Property
#End Region
#Region " _OrigemOrc_pas (bool) "
    ''' <summary>
    ''' Defaults to False on a default-constructed object, so an unset flag cannot be told apart
    ''' from an assigned False.
    ''' </summary>
    Private _OrigemOrc_pas As Boolean
    ''' <summary>
    ''' Trata-se de um campo de marcação, de uso interno à tabela 221 - Planilha de Execução Do Serviço (Obra/Serv/Período) - que, na ocasião em que for gerada uma nova medição,  um novo período será cadastrado. Na coluna denominada “OrigemOrc” ficarão cadastrados se no respectivo novo período foi ou não mantida a composição/insumo advinda do orçamento original – neste caso, marcação azul (Sim) e, caso haja uma nova composição/insumo, marcação verde (Não).
    ''' </summary>    
    Public Overridable Property OrigemOrc_pas() As Boolean
        Get
            Return _OrigemOrc_pas
        End Get
        Set(ByVal Value As Boolean)
            _OrigemOrc_pas = Value
        End Set
    End Property
#End Region
#Region " Default Constructor "
    ''' <summary>
    ''' Every field takes its type default; no member is Nullable here, so no getter throws on a
    ''' fresh object.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#Region " Full Constructor "
	''' <summary>
	''' Sets all thirteen values through their properties, so derived overrides run during
	''' construction; Me. separates each property from the same-named parameter.
	''' </summary>
	Public Sub New(ByVal Empresa_pas as short,ByVal Obra_pas as string,ByVal NumOrca_pas as Integer,ByVal Serv_pas as string,ByVal Item_pas as string,ByVal Periodo_pas as DateTime,ByVal Num_pas as Integer,ByVal Qtde_pas as Double,ByVal DataCad_pas as DateTime,ByVal UsrCad_pas as string,ByVal Sequencia_pas as string,ByVal CodExternoInteg_pas as string,ByVal OrigemOrc_pas as Boolean)
        Me.Empresa_pas = Empresa_pas
        Me.Obra_pas = Obra_pas
        Me.NumOrca_pas = NumOrca_pas
        Me.Serv_pas = Serv_pas
        Me.Item_pas = Item_pas
        Me.Periodo_pas = Periodo_pas
        Me.Num_pas = Num_pas
        Me.Qtde_pas = Qtde_pas
        Me.DataCad_pas = DataCad_pas
        Me.UsrCad_pas = UsrCad_pas
        Me.Sequencia_pas = Sequencia_pas
        Me.CodExternoInteg_pas = CodExternoInteg_pas
        Me.OrigemOrc_pas = OrigemOrc_pas
    End Sub
#End Region
#Region " ColumnNames "
    Public Function ColumnNames() As _PlanilhaAcServico.PlanilhaAcServicoColumnNames
        Static instance As _PlanilhaAcServico.PlanilhaAcServicoColumnNames
        ' Single-line If: the cached instance, kept per object by the Static local, is created
        ' only on the first call.
        If instance Is Nothing Then instance = New _PlanilhaAcServico.PlanilhaAcServicoColumnNames
        Return instance
    End Function
#End Region

End Class
