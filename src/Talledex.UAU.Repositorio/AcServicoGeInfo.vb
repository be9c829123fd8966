' Carries the twelve values of one record as properties of an object that inherits Info and is
' visible to COM. Values arrive either one property at a time after the empty constructor, or all
' together through the full constructor, which passes each through its setter. Only Qtde_acsg has
' a nullable backing field; the other eleven are plain. ColumnNames builds one
' AcServicoGeColumnNames on first use and returns that same object on every later call.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._AcServicoGe

''' <summary>
''' Uses the same AutoDual COM exposure as the other Info classes, so the order of public members
''' makes up the vtable that early-bound COM callers see.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterface(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class AcServicoGeInfo
    Inherits Info

    ''' <summary>
    ''' Leaves the defaults in place: 0 for numbers, Nothing for strings, #1/1/0001# for both
    ''' Mes_acsg and Data_acsg, and no value in _Qtde_acsg.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Each value goes through its Overridable property, so a subclass override runs during
    ''' construction. Empresa_acsg and NumGestao_acsg are Short, so callers must keep them within
    ''' -32768 to 32767 before calling.
    ''' </summary>
    Public Sub New(Empresa_acsg As Short,
                   Obra_acsg As String,
                   Item_acsg As String,
                   Mes_acsg As Date,
                   Serv_acsg As String,
                   Prod_acsg As Integer,
                   Contrato_acsg As Integer,
                   NumGestao_acsg As Short,
                   Data_acsg As Date,
                   Qtde_acsg As Double,
                   Quem_acsg As String,
                   Num_acsg As Integer)
        Me.Empresa_acsg = Empresa_acsg
        Me.Obra_acsg = Obra_acsg
        Me.Item_acsg = Item_acsg
        Me.Mes_acsg = Mes_acsg
        Me.Serv_acsg = Serv_acsg
        Me.Prod_acsg = Prod_acsg
        Me.Contrato_acsg = Contrato_acsg
        Me.NumGestao_acsg = NumGestao_acsg
        Me.Data_acsg = Data_acsg
        Me.Qtde_acsg = Qtde_acsg
        Me.Quem_acsg = Quem_acsg
        Me.Num_acsg = Num_acsg
    End Sub

    Private _Empresa_acsg As Short
    Public Overridable Property Empresa_acsg As Short
        Get
            Return Me._Empresa_acsg
        End Get
        Set(ByVal value As Short)
            Me._Empresa_acsg = value
        End Set
    End Property

    Private _Obra_acsg As String
    Public Overridable Property Obra_acsg As String
        Get
            Return Me._Obra_acsg
        End Get
        Set(ByVal value As String)
            Me._Obra_acsg = value
        End Set
    End Property

    Private _Item_acsg As String
    Public Overridable Property Item_acsg As String
        Get
            Return Me._Item_acsg
        End Get
        Set(ByVal value As String)
            Me._Item_acsg = value
        End Set
    End Property

    Private _Mes_acsg As Date
    Public Overridable Property Mes_acsg As Date
        Get
            Return Me._Mes_acsg
        End Get
        Set(ByVal value As Date)
            Me._Mes_acsg = value
        End Set
    End Property

    Private _Serv_acsg As String
    Public Overridable Property Serv_acsg As String
        Get
            Return Me._Serv_acsg
        End Get
        Set(ByVal value As String)
            Me._Serv_acsg = value
        End Set
    End Property

    Private _Prod_acsg As Integer
    Public Overridable Property Prod_acsg As Integer
        Get
            Return Me._Prod_acsg
        End Get
        Set(ByVal value As Integer)
            Me._Prod_acsg = value
        End Set
    End Property

    Private _Contrato_acsg As Integer
    Public Overridable Property Contrato_acsg As Integer
        Get
            Return Me._Contrato_acsg
        End Get
        Set(ByVal value As Integer)
            Me._Contrato_acsg = value
        End Set
    End Property

    Private _NumGestao_acsg As Short
    Public Overridable Property NumGestao_acsg As Short
        Get
            Return Me._NumGestao_acsg
        End Get
        Set(ByVal value As Short)
            Me._NumGestao_acsg = value
        End Set
    End Property

    Private _Data_acsg As Date
    Public Overridable Property Data_acsg As Date
        Get
            Return Me._Data_acsg
        End Get
        Set(ByVal value As Date)
            Me._Data_acsg = value
        End Set
    End Property

    ''' <summary>
    ''' This is a nullable field under a non-nullable Double property. Every set stores a value, so
    ''' the field is empty only when the property was never set after the parameterless constructor,
    ''' and the getter's conversion to Double relies on a value being there.
    ''' </summary>
    Private _Qtde_acsg As Double?
    Public Overridable Property Qtde_acsg As Double
        Get
            Return Me._Qtde_acsg
        End Get
        Set(ByVal value As Double)
            Me._Qtde_acsg = value
        End Set
    End Property

    Private _Quem_acsg As String
    Public Overridable Property Quem_acsg As String
        Get
            Return Me._Quem_acsg
        End Get
        Set(ByVal value As String)
            Me._Quem_acsg = value
        End Set
    End Property

    Private _Num_acsg As Integer
    Public Overridable Property Num_acsg As Integer
        Get
            Return Me._Num_acsg
        End Get
        Set(ByVal value As Integer)
            Me._Num_acsg = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the column-name object once for each instance and hands back the cached one on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNames() As AcServicoGeColumnNames
        If m_ColumnNames Is Nothing Then
            m_ColumnNames = New AcServicoGeColumnNames()
        End If
        Return m_ColumnNames
    End Function
    ''' <summary>
    ''' Private by default, and Nothing until the first ColumnNames call fills it.
    ''' </summary>
    Dim m_ColumnNames As AcServicoGeColumnNames

End Class
