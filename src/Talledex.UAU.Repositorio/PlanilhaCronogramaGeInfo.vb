' Holds one record's eight values as a COM-visible object. The full constructor routes each
' argument through its overridable property, and each property reads or writes a private field
' without validation. ColumnNames creates its column-name object on first use and returns the
' cached instance afterwards.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PlanilhaCronogramaGeInfo
    Inherits Info

#Region "Variaveis"
    ''' <summary>
    ''' The fields are Private, so derived classes reach them only through the overridable
    ''' properties.
    ''' </summary>
    Private _Empresa_plm As Int16
    Private _Obra_plm As String
    Private _NumOrca_plm As Int32
    Private _Serv_plm As String
    Private _Item_plm As String
    Private _Periodo_plm As Date
    ''' <summary>
    ''' The field is nullable, but the constructor and the setter only ever store a Double. It
    ''' therefore holds Nothing only after the parameterless constructor and until Qtde_plm is first
    ''' set.
    ''' </summary>
    Private _Qtde_plm As Double?
    ''' <summary>
    ''' Int64, so it accepts values beyond Int32's upper limit of 2,147,483,647.
    ''' </summary>
    Private _NumGe_plm As Int64
    Private _columnNames As _PlanilhaCronogramaGe.PlanilhaCronogramaGeColumnNames

#End Region

#Region "Métodos"
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Me. assigns the properties rather than the same-named parameters. A derived class's setter
    ''' override runs here, before the derived constructor body.
    ''' </summary>
    Public Sub New(Empresa_plm As Int16, Obra_plm As String, NumOrca_plm As Int32, Serv_plm As String, Item_plm As String, Periodo_plm As Date, Qtde_plm As Double, NumGe_plm As Int64)
        Me.Empresa_plm = Empresa_plm
        Me.Obra_plm = Obra_plm
        Me.NumOrca_plm = NumOrca_plm
        Me.Serv_plm = Serv_plm
        Me.Item_plm = Item_plm
        Me.Periodo_plm = Periodo_plm
        Me.Qtde_plm = Qtde_plm
        Me.NumGe_plm = NumGe_plm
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


    Public Overridable Property Periodo_plm() As Date
        Get
            Return _Periodo_plm
        End Get
        Set(value As Date)
            _Periodo_plm = value
        End Set
    End Property


    ''' <summary>
    ''' Reading this before any set converts an empty Double? to Double, which throws
    ''' InvalidOperationException. After Qtde_plm = 3.5 it returns 3.5.
    ''' </summary>
    Public Overridable Property Qtde_plm() As Double
        Get
            Return _Qtde_plm
        End Get
        Set(value As Double)
            _Qtde_plm = value
        End Set
    End Property


    Public Overridable Property NumGe_plm() As Int64
        Get
            Return _NumGe_plm
        End Get
        Set(value As Int64)
            _NumGe_plm = value
        End Set
    End Property


#End Region

#Region "Colunas"
    ''' <summary>
    ''' The first call creates and caches the object; every later call on the same instance returns
    ''' it.
    ''' </summary>
    Public Function ColumnNames() As _PlanilhaCronogramaGe.PlanilhaCronogramaGeColumnNames
        If _columnNames Is Nothing Then _columnNames = New _PlanilhaCronogramaGe.PlanilhaCronogramaGeColumnNames
        Return _columnNames
    End Function
#End Region
End Class
