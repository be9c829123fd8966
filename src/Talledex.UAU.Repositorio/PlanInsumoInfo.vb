' Holds one record's twelve values as a COM-visible object. The parameterless constructor leaves
' every field at its default, while the full constructor sets each value through its overridable
' property. Each property stores and returns its own field with no checks. ColumnNames builds one
' column-name object per instance on first use and hands back that same object afterwards.
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual makes COM generate a dual interface from the public members, so adding, removing or
''' reordering public members changes that interface for early-bound COM callers.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class PlanInsumoInfo
    Inherits Info

#Region "Variaveis"
    Protected _Empresa_pi As Int16
    Protected _Item_pi As String
    Protected _Serv_pi As String
    Protected _Prod_pi As Int32
    Protected _Contrato_pi As Int32
    Protected _Obra_pi As String
    Protected _CodIns_pi As String
    Protected _AtInat_pi As Byte
    Protected _UsrAlt_pi As String
    Protected _DataAlt_pi As Date
    Protected _Num_pi As Int32
    ''' <summary>
    ''' Origem is the only nullable field here. It stays Nothing after the parameterless constructor
    ''' and gets a value once the setter or the full constructor runs.
    ''' </summary>
    Protected _Origem_pi As Byte?
    ''' <summary>
    ''' Cache behind ColumnNames; it is Nothing until that method's first call.
    ''' </summary>
    Private _columnNames As _PlanInsumo.PlanInsumoColumnNames

#End Region

#Region "Métodos"
    ''' <summary>
    ''' Leaves the numbers at zero, the strings and _Origem_pi at Nothing, and DataAlt_pi at Date's
    ''' default value.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Assigns through the properties rather than the fields, so a derived class that overrides a
    ''' setter sees these values during construction, before its own constructor body runs. Me. is
    ''' required because each parameter shares its property's name and would otherwise be assigned
    ''' to itself.
    ''' </summary>
    Public Sub New(Empresa_pi As Int16, Item_pi As String, Serv_pi As String, Prod_pi As Int32, Contrato_pi As Int32, Obra_pi As String, CodIns_pi As String, AtInat_pi As Byte, UsrAlt_pi As String, DataAlt_pi As Date, Num_pi As Int32, Origem_pi As Byte)
        Me.Empresa_pi = Empresa_pi
        Me.Item_pi = Item_pi
        Me.Serv_pi = Serv_pi
        Me.Prod_pi = Prod_pi
        Me.Contrato_pi = Contrato_pi
        Me.Obra_pi = Obra_pi
        Me.CodIns_pi = CodIns_pi
        Me.AtInat_pi = AtInat_pi
        Me.UsrAlt_pi = UsrAlt_pi
        Me.DataAlt_pi = DataAlt_pi
        Me.Num_pi = Num_pi
        Me.Origem_pi = Origem_pi
    End Sub

#End Region

#Region "Propriedades"

    Public Overridable Property Empresa_pi() As Int16
        Get
            Return _Empresa_pi
        End Get
        Set(value As Int16)
            _Empresa_pi = value
        End Set
    End Property

    Public Overridable Property Item_pi() As String
        Get
            Return _Item_pi
        End Get
        Set(value As String)
            _Item_pi = value
        End Set
    End Property


    Public Overridable Property Serv_pi() As String
        Get
            Return _Serv_pi
        End Get
        Set(value As String)
            _Serv_pi = value
        End Set
    End Property


    Public Overridable Property Prod_pi() As Int32
        Get
            Return _Prod_pi
        End Get
        Set(value As Int32)
            _Prod_pi = value
        End Set
    End Property


    Public Overridable Property Contrato_pi() As Int32
        Get
            Return _Contrato_pi
        End Get
        Set(value As Int32)
            _Contrato_pi = value
        End Set
    End Property


    Public Overridable Property Obra_pi() As String
        Get
            Return _Obra_pi
        End Get
        Set(value As String)
            _Obra_pi = value
        End Set
    End Property


    Public Overridable Property CodIns_pi() As String
        Get
            Return _CodIns_pi
        End Get
        Set(value As String)
            _CodIns_pi = value
        End Set
    End Property


    Public Overridable Property AtInat_pi() As Byte
        Get
            Return _AtInat_pi
        End Get
        Set(value As Byte)
            _AtInat_pi = value
        End Set
    End Property


    Public Overridable Property UsrAlt_pi() As String
        Get
            Return _UsrAlt_pi
        End Get
        Set(value As String)
            _UsrAlt_pi = value
        End Set
    End Property


    Public Overridable Property DataAlt_pi() As Date
        Get
            Return _DataAlt_pi
        End Get
        Set(value As Date)
            _DataAlt_pi = value
        End Set
    End Property


    Public Overridable Property Num_pi() As Int32
        Get
            Return _Num_pi
        End Get
        Set(value As Int32)
            _Num_pi = value
        End Set
    End Property


    ''' <summary>
    ''' The getter narrows the stored Byte? to Byte. If nothing has been set yet, that conversion
    ''' throws InvalidOperationException, so set the value (or use the full constructor) before
    ''' reading it.
    ''' </summary>
    Public Overridable Property Origem_pi() As Byte
        Get
            Return _Origem_pi
        End Get
        Set(value As Byte)
            _Origem_pi = value
        End Set
    End Property


#End Region

#Region "Colunas"
    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same instance on every
    ''' later call: two calls on one PlanInsumoInfo give one reference, while separate instances
    ''' each build their own.
    ''' </summary>
    Public Function ColumnNames() As _PlanInsumo.PlanInsumoColumnNames
        If _columnNames Is Nothing Then _columnNames = New _PlanInsumo.PlanInsumoColumnNames
        Return _columnNames
    End Function
#End Region
End Class
