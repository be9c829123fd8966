' Holds the seventeen values of one record as properties of an object that inherits Info and can
' be reached from COM. A caller can build it empty and set properties one by one, or pass every
' value to the full constructor, which sends each one through its property setter. Each property
' reads and writes its own private backing field. Five of those fields are nullable even though
' their properties are not. ColumnNames creates one AcServicoEstrutColumnNames object for each
' instance the first time it is asked for and reuses it after that.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._AcServicoEstrut

''' <summary>
''' AutoDual makes the runtime generate a dual class interface for COM clients, so the public
''' members are reachable both by late binding and through a fixed vtable layout; adding, removing
''' or reordering public members changes that layout for early-bound COM callers.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterface(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class AcServicoEstrutInfo
    Inherits Info

    ''' <summary>
    ''' Leaves every field at its default: zero for the numbers, Nothing for the strings, #1/1/0001#
    ''' for Mes_acest, and no value in the five nullable fields until their properties are set.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties rather than the fields, so an override in a
    ''' subclass runs while the object is still being built. The argument types match the property
    ''' types, so a caller holding an Integer such as 40000 for Empresa_acest must convert it to
    ''' Short first, and that conversion overflows because Short stops at 32767.
    ''' </summary>
    Public Sub New(Empresa_acest As Short,
                   Obra_acest As String,
                   Item_acest As String,
                   Prod_acest As Integer,
                   Contrato_acest As Integer,
                   Serv_acest As String,
                   Mes_acest As Date,
                   Sequencia_acest As String,
                   NumAcs_acest As Integer,
                   Qtde_acest As Double,
                   Anexos_acest As Byte,
                   ContratoServ_acest As Integer,
                   CodAcExeCont_acest As Integer,
                   NumTar_acest As Integer,
                   SequenciaTar_acest As String,
                   NumTarFunc_AcEst As Integer,
                   CodExternoInteg_acest As String)
        Me.Empresa_acest = Empresa_acest
        Me.Obra_acest = Obra_acest
        Me.Item_acest = Item_acest
        Me.Prod_acest = Prod_acest
        Me.Contrato_acest = Contrato_acest
        Me.Serv_acest = Serv_acest
        Me.Mes_acest = Mes_acest
        Me.Sequencia_acest = Sequencia_acest
        Me.NumAcs_acest = NumAcs_acest
        Me.Qtde_acest = Qtde_acest
        Me.Anexos_acest = Anexos_acest
        Me.ContratoServ_acest = ContratoServ_acest
        Me.CodAcExeCont_acest = CodAcExeCont_acest
        Me.NumTar_acest = NumTar_acest
        Me.SequenciaTar_acest = SequenciaTar_acest
        Me.NumTarFunc_AcEst = NumTarFunc_AcEst
        Me.CodExternoInteg_acest = CodExternoInteg_acest
    End Sub

    ''' <summary>
    ''' Short limits this value to the range -32768 through 32767.
    ''' </summary>
    Private _Empresa_acest As Short
    Public Overridable Property Empresa_acest As Short
        Get
            Return Me._Empresa_acest
        End Get
        Set(ByVal value As Short)
            Me._Empresa_acest = value
        End Set
    End Property

    Private _Obra_acest As String
    Public Overridable Property Obra_acest As String
        Get
            Return Me._Obra_acest
        End Get
        Set(ByVal value As String)
            Me._Obra_acest = value
        End Set
    End Property

    Private _Item_acest As String
    Public Overridable Property Item_acest As String
        Get
            Return Me._Item_acest
        End Get
        Set(ByVal value As String)
            Me._Item_acest = value
        End Set
    End Property

    Private _Prod_acest As Integer
    Public Overridable Property Prod_acest As Integer
        Get
            Return Me._Prod_acest
        End Get
        Set(ByVal value As Integer)
            Me._Prod_acest = value
        End Set
    End Property

    Private _Contrato_acest As Integer
    Public Overridable Property Contrato_acest As Integer
        Get
            Return Me._Contrato_acest
        End Get
        Set(ByVal value As Integer)
            Me._Contrato_acest = value
        End Set
    End Property

    Private _Serv_acest As String
    Public Overridable Property Serv_acest As String
        Get
            Return Me._Serv_acest
        End Get
        Set(ByVal value As String)
            Me._Serv_acest = value
        End Set
    End Property

    Private _Mes_acest As Date
    Public Overridable Property Mes_acest As Date
        Get
            Return Me._Mes_acest
        End Get
        Set(ByVal value As Date)
            Me._Mes_acest = value
        End Set
    End Property

    Private _Sequencia_acest As String
    Public Overridable Property Sequencia_acest As String
        Get
            Return Me._Sequencia_acest
        End Get
        Set(ByVal value As String)
            Me._Sequencia_acest = value
        End Set
    End Property

    Private _NumAcs_acest As Integer
    Public Overridable Property NumAcs_acest As Integer
        Get
            Return Me._NumAcs_acest
        End Get
        Set(ByVal value As Integer)
            Me._NumAcs_acest = value
        End Set
    End Property

    ''' <summary>
    ''' Held as a Double, so quantities are stored in binary floating point; for example, setting
    ''' 0.1 + 0.2 reads back as 0.30000000000000004, not exactly 0.3.
    ''' </summary>
    Private _Qtde_acest As Double
    Public Overridable Property Qtde_acest As Double
        Get
            Return Me._Qtde_acest
        End Get
        Set(ByVal value As Double)
            Me._Qtde_acest = value
        End Set
    End Property

    ''' <summary>
    ''' This is a nullable field behind a non-nullable Byte property. Any set stores a value, so the
    ''' field is empty only on an object made with the parameterless constructor whose property was
    ''' never set, and the getter's conversion back to Byte depends on a value being present.
    ''' </summary>
    Private _Anexos_acest As Byte?
    Public Overridable Property Anexos_acest As Byte
        Get
            Return Me._Anexos_acest
        End Get
        Set(ByVal value As Byte)
            Me._Anexos_acest = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same nullable-field pattern as Anexos_acest, as do CodAcExeCont_acest, NumTar_acest
    ''' and NumTarFunc_AcEst below.
    ''' </summary>
    Private _ContratoServ_acest As Integer?
    Public Overridable Property ContratoServ_acest As Integer
        Get
            Return Me._ContratoServ_acest
        End Get
        Set(ByVal value As Integer)
            Me._ContratoServ_acest = value
        End Set
    End Property

    Private _CodAcExeCont_acest As Integer?
    Public Overridable Property CodAcExeCont_acest As Integer
        Get
            Return Me._CodAcExeCont_acest
        End Get
        Set(ByVal value As Integer)
            Me._CodAcExeCont_acest = value
        End Set
    End Property

    Private _NumTar_acest As Integer?
    Public Overridable Property NumTar_acest As Integer
        Get
            Return Me._NumTar_acest
        End Get
        Set(ByVal value As Integer)
            Me._NumTar_acest = value
        End Set
    End Property

    Private _SequenciaTar_acest As String
    Public Overridable Property SequenciaTar_acest As String
        Get
            Return Me._SequenciaTar_acest
        End Get
        Set(ByVal value As String)
            Me._SequenciaTar_acest = value
        End Set
    End Property

    Private _NumTarFunc_AcEst As Integer?
    Public Overridable Property NumTarFunc_AcEst As Integer
        Get
            Return Me._NumTarFunc_AcEst
        End Get
        Set(ByVal value As Integer)
            Me._NumTarFunc_AcEst = value
        End Set
    End Property

    Private _CodExternoInteg_acest As String
    Public Overridable Property CodExternoInteg_acest As String
        Get
            Return Me._CodExternoInteg_acest
        End Get
        Set(ByVal value As String)
            Me._CodExternoInteg_acest = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the column-name object on the first call and caches it in m_ColumnNames, so later
    ''' calls on the same instance return that same object; separate instances each get their own.
    ''' </summary>
    Public Function ColumnNames() As AcServicoEstrutColumnNames
        If m_ColumnNames Is Nothing Then
            m_ColumnNames = New AcServicoEstrutColumnNames()
        End If
        Return m_ColumnNames
    End Function
    ''' <summary>
    ''' A Dim at class level is Private; it stays Nothing until ColumnNames runs, and that Nothing
    ''' test is how ColumnNames decides whether to create the object.
    ''' </summary>
    Dim m_ColumnNames As AcServicoEstrutColumnNames

End Class
