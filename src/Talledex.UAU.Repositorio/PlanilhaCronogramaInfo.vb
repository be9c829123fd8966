' Holds one record's seven values as a COM-visible object with no nullable fields. After the
' parameterless constructor, every property therefore reads its type's default rather than
' failing. The full constructor sets each value through its overridable property, and ColumnNames
' lazily creates one column-name object per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual derives the COM interface from the public members, so their set and order matter to
''' early-bound COM callers.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PlanilhaCronogramaInfo
    Inherits Info

#Region "Variaveis"
    Private _Empresa_plm As Int16
    Private _Obra_plm As String
    Private _NumOrca_plm As Int32
    Private _Serv_plm As String
    Private _Item_plm As String
    Private _Periodo_plm As Date
    ''' <summary>
    ''' A plain Double, so Qtde_plm reads 0 until it is set and can never hold Nothing.
    ''' </summary>
    Private _Qtde_plm As Double
    Private _columnNames As _PlanilhaCronograma.PlanilhaCronogramaColumnNames

#End Region

#Region "Métodos"
    ''' <summary>
    ''' Leaves the Int16 and Int32 values at 0, the strings at Nothing, Periodo_plm at Date's
    ''' default and Qtde_plm at 0.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Each Me. assignment goes through the overridable property, not the same-named parameter, so
    ''' a derived setter sees the value during construction.
    ''' </summary>
    Public Sub New(Empresa_plm As Int16, Obra_plm As String, NumOrca_plm As Int32, Serv_plm As String, Item_plm As String, Periodo_plm As Date, Qtde_plm As Double)
        Me.Empresa_plm = Empresa_plm
        Me.Obra_plm = Obra_plm
        Me.NumOrca_plm = NumOrca_plm
        Me.Serv_plm = Serv_plm
        Me.Item_plm = Item_plm
        Me.Periodo_plm = Periodo_plm
        Me.Qtde_plm = Qtde_plm

    End Sub

#End Region

#Region "Propriedades"

    Public Overridable Property Empresa_plm() As Int16
        Get
            Return _Empresa_plm
        End Get
        Set(value As Int16)
            _Empresa_plm = value
        End Set
    End Property

    Public Overridable Property Obra_plm() As String
        Get
            Return _Obra_plm
        End Get
        Set(value As String)
            _Obra_plm = value
        End Set
    End Property


    Public Overridable Property NumOrca_plm() As Int32
        Get
            Return _NumOrca_plm
        End Get
        Set(value As Int32)
            _NumOrca_plm = value
        End Set
    End Property


    Public Overridable Property Serv_plm() As String
        Get
            Return _Serv_plm
        End Get
        Set(value As String)
            _Serv_plm = value
        End Set
    End Property


    Public Overridable Property Item_plm() As String
        Get
            Return _Item_plm
        End Get
        Set(value As String)
            _Item_plm = value
        End Set
    End Property


    ''' <summary>
    ''' The Date is stored exactly as given, including any time part; nothing here rounds it to a
    ''' period boundary.
    ''' </summary>
    Public Overridable Property Periodo_plm() As Date
        Get
            Return _Periodo_plm
        End Get
        Set(value As Date)
            _Periodo_plm = value
        End Set
    End Property


    Public Overridable Property Qtde_plm() As Double
        Get
            Return _Qtde_plm
        End Get
        Set(value As Double)
            _Qtde_plm = value
        End Set
    End Property


#End Region

#Region "Colunas"
    ''' <summary>
    ''' Lazily creates the column-name object and caches it, so repeated calls on one instance
    ''' return the same reference.
    ''' </summary>
    Public Function ColumnNames() As _PlanilhaCronograma.PlanilhaCronogramaColumnNames
        If _columnNames Is Nothing Then _columnNames = New _PlanilhaCronograma.PlanilhaCronogramaColumnNames
        Return _columnNames
    End Function
#End Region
End Class
