' Carries the twenty-three values of one record as a data object with no logic of its own. Unlike
' the Protected fields in the other Info classes here, these fields are Private, so subclasses
' reach them only through the Overridable properties. Thirteen fields are nullable while their
' properties expose plain types, so the setters always store a value and the getters need one
' present. Only the parameterless constructor leaves those fields empty. The full constructor
' sends every argument through the setters, and ColumnNames caches one column-names object per
' instance.
Imports System
Imports System.Collections.CollectionBase

''' <summary>
''' AutoDual exposes the public members to COM as a dual class interface. Adding or reordering them
''' changes the layout that compiled COM clients rely on.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensManutInfo
        Inherits Talledex.UAU.DAL.Info

#Region "Variáveis"
        ''' <summary>
        ''' Because the fields are Private, a subclass must go through the properties, so an
        ''' override of a getter or setter sees every access made from subclasses.
        ''' </summary>
        Private _Num_ItensMnt As Int32
        Private _NumMnt_ItensMnt As Int32
        Private _NumPat_ItensMnt As Int32
        Private _CodIns_ItensMnt As String
        ''' <summary>
        ''' This and the other nullable fields stay Nothing until assigned. Their getters narrow to
        ''' the plain type, so reading an empty one fails.
        ''' </summary>
        Private _Qtde_ItensMnt As Double?
        Private _PrecoUnit_ItensMnt As Double?
        Private _UsrAlt_ItensMnt As String
        Private _DataAlt_ItensMnt As DateTime?
        Private _Tipo_ItensMnt As Byte?
        Private _Obs_ItensMnt As String
        Private _Anexos_ItensMnt As Byte?
        Private _PorcServ_ItensMnt As Double?
        Private _NumProcPag_ItensMnt As Int32?
        ''' <summary>
        ''' Int16 holds -32768 to 32767, and ItemPed_ItensMnt has the same range. A caller passing a
        ''' larger Integer fails on conversion before the setter runs.
        ''' </summary>
        Private _Empresa_ItensMnt As Int16?
        Private _Obra_ItensMnt As String
        Private _Insumo_ItensMnt As String
        Private _NumPedido_ItensMnt As Int32?
        Private _ItemPed_ItensMnt As Int16?
        ''' <summary>
        ''' Cotar_ItensMnt is a plain Boolean, so an empty object reads False here rather than
        ''' failing.
        ''' </summary>
        Private _Cotar_ItensMnt As Boolean
        Private _CodUn_ItensMnt As String
        ''' <summary>
        ''' CodRevGer_ItensMnt, NumPatRevProg_ItensMnt and NumRevProg_ItensMnt stay empty until
        ''' assigned, and their properties need a value before they are read.
        ''' </summary>
        Private _CodRevGer_ItensMnt As Int32? 
        Private _NumPatRevProg_ItensMnt As Int32? 
        Private _NumRevProg_ItensMnt As Int32?
#End Region

#Region "Construtores"

        ''' <summary>
        ''' Leaves the Int32 fields at 0, the strings at Nothing, Cotar_ItensMnt at False and the
        ''' thirteen nullable fields empty.
        ''' </summary>
        Public Sub New()
        MyBase.New()
    End Sub

        ''' <summary>
        ''' Takes all twenty-three values as plain types and assigns them through the Overridable
        ''' setters. An override therefore runs during construction, and every nullable field ends
        ''' up holding a value. Passing Nothing for a numeric argument stores 0.
        ''' </summary>
        Public Sub New(ByVal Num_ItensMnt As Int32, ByVal NumMnt_ItensMnt As Int32, ByVal NumPat_ItensMnt As Int32, ByVal CodIns_ItensMnt As String, ByVal Qtde_ItensMnt As Double, ByVal PrecoUnit_ItensMnt As Double, ByVal UsrAlt_ItensMnt As String, ByVal DataAlt_ItensMnt As DateTime, ByVal Tipo_ItensMnt As Byte, ByVal Obs_ItensMnt As String, ByVal Anexos_ItensMnt As Byte, ByVal PorcServ_ItensMnt As Double, ByVal NumProcPag_ItensMnt As Int32, ByVal Empresa_ItensMnt As Int16, ByVal Obra_ItensMnt As String, ByVal Insumo_ItensMnt As String, ByVal NumPedido_ItensMnt As Int32, ByVal ItemPed_ItensMnt As Int16, ByVal Cotar_ItensMnt As Boolean, ByVal CodUn_ItensMnt As String, ByVal CodRevGer_ItensMnt As Int32, ByVal NumPatRevProg_ItensMnt As Int32, ByVal NumRevProg_ItensMnt As Int32)
        MyBase.New()
            Me.Num_ItensMnt = Num_ItensMnt
            Me.NumMnt_ItensMnt = NumMnt_ItensMnt
            Me.NumPat_ItensMnt = NumPat_ItensMnt
            Me.CodIns_ItensMnt = CodIns_ItensMnt
            Me.Qtde_ItensMnt = Qtde_ItensMnt
            Me.PrecoUnit_ItensMnt = PrecoUnit_ItensMnt
            Me.UsrAlt_ItensMnt = UsrAlt_ItensMnt
            Me.DataAlt_ItensMnt = DataAlt_ItensMnt
            Me.Tipo_ItensMnt = Tipo_ItensMnt
            Me.Obs_ItensMnt = Obs_ItensMnt
            Me.Anexos_ItensMnt = Anexos_ItensMnt
            Me.PorcServ_ItensMnt = PorcServ_ItensMnt
            Me.NumProcPag_ItensMnt = NumProcPag_ItensMnt
            Me.Empresa_ItensMnt = Empresa_ItensMnt
            Me.Obra_ItensMnt = Obra_ItensMnt
            Me.Insumo_ItensMnt = Insumo_ItensMnt
            Me.NumPedido_ItensMnt = NumPedido_ItensMnt
            Me.ItemPed_ItensMnt = ItemPed_ItensMnt
            Me.Cotar_ItensMnt = Cotar_ItensMnt
            Me.CodUn_ItensMnt = CodUn_ItensMnt
            Me.CodRevGer_ItensMnt = CodRevGer_ItensMnt
            Me.NumPatRevProg_ItensMnt = NumPatRevProg_ItensMnt
            Me.NumRevProg_ItensMnt = NumRevProg_ItensMnt
    End Sub

#End Region

#Region "Propriedades"

    Public Overridable Property Num_ItensMnt() As Int32
        Get
            Return _Num_ItensMnt
        End Get
        Set(ByVal value As Int32)
            _Num_ItensMnt = value
        End Set
    End Property
    Public Overridable Property NumMnt_ItensMnt() As Int32
        Get
            Return _NumMnt_ItensMnt
        End Get
        Set(ByVal value As Int32)
            _NumMnt_ItensMnt = value
        End Set
    End Property
    Public Overridable Property NumPat_ItensMnt() As Int32
        Get
            Return _NumPat_ItensMnt
        End Get
        Set(ByVal value As Int32)
            _NumPat_ItensMnt = value
        End Set
    End Property
    Public Overridable Property CodIns_ItensMnt() As String
        Get
            Return _CodIns_ItensMnt
        End Get
        Set(ByVal value As String)
            _CodIns_ItensMnt = value
        End Set
    End Property
    Public Overridable Property Qtde_ItensMnt() As Double
        Get
            Return _Qtde_ItensMnt
        End Get
        Set(ByVal value As Double)
            _Qtde_ItensMnt = value
        End Set
    End Property
    ''' <summary>
    ''' The getter narrows Double? to Double. After PrecoUnit_ItensMnt = 3.75 it reads 3.75, while
    ''' on an empty field the read fails.
    ''' </summary>
    Public Overridable Property PrecoUnit_ItensMnt() As Double
        Get
            Return _PrecoUnit_ItensMnt
        End Get
        Set(ByVal value As Double)
            _PrecoUnit_ItensMnt = value
        End Set
    End Property
    Public Overridable Property UsrAlt_ItensMnt() As String
        Get
            Return _UsrAlt_ItensMnt
        End Get
        Set(ByVal value As String)
            _UsrAlt_ItensMnt = value
        End Set
    End Property
    Public Overridable Property DataAlt_ItensMnt() As DateTime
        Get
            Return _DataAlt_ItensMnt
        End Get
        Set(ByVal value As DateTime)
            _DataAlt_ItensMnt = value
        End Set
    End Property
    ''' <summary>
    ''' Tipo_ItensMnt and Anexos_ItensMnt are Byte properties, so they accept only 0 through 255,
    ''' and once set they cannot be emptied through the property.
    ''' </summary>
    Public Overridable Property Tipo_ItensMnt() As Byte
        Get
            Return _Tipo_ItensMnt
        End Get
        Set(ByVal value As Byte)
            _Tipo_ItensMnt = value
        End Set
    End Property
    Public Overridable Property Obs_ItensMnt() As String
        Get
            Return _Obs_ItensMnt
        End Get
        Set(ByVal value As String)
            _Obs_ItensMnt = value
        End Set
    End Property
    Public Overridable Property Anexos_ItensMnt() As Byte
        Get
            Return _Anexos_ItensMnt
        End Get
        Set(ByVal value As Byte)
            _Anexos_ItensMnt = value
        End Set
    End Property
    Public Overridable Property PorcServ_ItensMnt() As Double
        Get
            Return _PorcServ_ItensMnt
        End Get
        Set(ByVal value As Double)
            _PorcServ_ItensMnt = value
        End Set
    End Property
    ''' <summary>
    ''' Reading fails while the field is empty. Assigning Nothing stores 0, so the property offers
    ''' no way back to an empty field.
    ''' </summary>
    Public Overridable Property NumProcPag_ItensMnt() As Int32
        Get
            Return _NumProcPag_ItensMnt
        End Get
        Set(ByVal value As Int32)
            _NumProcPag_ItensMnt = value
        End Set
    End Property
    Public Overridable Property Empresa_ItensMnt() As Int16
        Get
            Return _Empresa_ItensMnt
        End Get
        Set(ByVal value As Int16)
            _Empresa_ItensMnt = value
        End Set
    End Property
    Public Overridable Property Obra_ItensMnt() As String
        Get
            Return _Obra_ItensMnt
        End Get
        Set(ByVal value As String)
            _Obra_ItensMnt = value
        End Set
    End Property
    Public Overridable Property Insumo_ItensMnt() As String
        Get
            Return _Insumo_ItensMnt
        End Get
        Set(ByVal value As String)
            _Insumo_ItensMnt = value
        End Set
    End Property
    ''' <summary>
    ''' NumPedido_ItensMnt is Int32 while ItemPed_ItensMnt is Int16, so item numbers above 32767
    ''' cannot be stored on this object.
    ''' </summary>
    Public Overridable Property NumPedido_ItensMnt() As Int32
        Get
            Return _NumPedido_ItensMnt
        End Get
        Set(ByVal value As Int32)
            _NumPedido_ItensMnt = value
        End Set
    End Property
    Public Overridable Property ItemPed_ItensMnt() As Int16
        Get
            Return _ItemPed_ItensMnt
        End Get
        Set(ByVal value As Int16)
            _ItemPed_ItensMnt = value
        End Set
    End Property
    Public Overridable Property Cotar_ItensMnt() As Boolean
        Get
            Return _Cotar_ItensMnt
        End Get
        Set(ByVal value As Boolean)
            _Cotar_ItensMnt = value
        End Set
    End Property
    Public Overridable Property CodUn_ItensMnt() As String
        Get
            Return _CodUn_ItensMnt
        End Get
        Set(ByVal value As String)
            _CodUn_ItensMnt = value
        End Set
    End Property
    ''' <summary>
    ''' This and the next two properties follow the same rule: the getter needs a stored value, and
    ''' assigning 0 stores 0, not an empty field.
    ''' </summary>
    Public Overridable Property CodRevGer_ItensMnt() As Int32 
         Get
             Return  _CodRevGer_ItensMnt
         End Get
         Set(ByVal value As Int32)
            _CodRevGer_ItensMnt = value
         End Set
     End Property 
    Public Overridable Property NumPatRevProg_ItensMnt() as Int32 
         Get
             Return  _NumPatRevProg_ItensMnt
         End Get
         Set(ByVal value as Int32)
            _NumPatRevProg_ItensMnt = value
         End Set
     End Property 
    Public Overridable Property NumRevProg_ItensMnt() As Int32 
         Get
             Return  _NumRevProg_ItensMnt
         End Get
         Set(ByVal value As Int32)
            _NumRevProg_ItensMnt = value
         End Set
     End Property 

    ''' <summary>
    ''' The Static local is per instance because the method is not Shared. Each object builds its
    ''' own column-names object once and returns it on every later call.
    ''' </summary>
    Public Function ColumnNames() As _ItensManut.ItensManutColumnNames
        Static _cols As _ItensManut.ItensManutColumnNames
        ' This is true only on the first call for this object, so later calls skip the creation.
        If _cols Is Nothing Then
            _cols = New _ItensManut.ItensManutColumnNames
        End If
        Return _cols
    End Function

#End Region

End Class
