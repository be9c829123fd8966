' Holds the values of one ItensReajcontrato record as a plain property bag built on the DAL Info
' base class. Values come in through either the five-argument constructor or the property setters,
' which both write the same private fields that the getters read back, and ColumnNames supplies
' the matching column-name object on demand.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has COM generate a dual interface from the public members, so adding, removing or
''' reordering members changes the interface that COM callers bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ItensReajcontratoInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Empresa_item As Short
    Private _Contrato_item As Integer
    Private _CodReaj_item As Short
    Private _DtBase_item As Date
    Private _Indice_item As String
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Assigns through the Overridable properties rather than the fields, so a subclass that
    ''' overrides a setter has that override run during construction.
    ''' </summary>
    Public Sub New(Empresa_item As Short, Contrato_item As Integer, CodReaj_item As Short, DtBase_item As Date, Indice_item As String)
        MyBase.New()
        Me.Empresa_item = Empresa_item
        Me.Contrato_item = Contrato_item
        Me.CodReaj_item = CodReaj_item
        Me.DtBase_item = DtBase_item
        Me.Indice_item = Indice_item
    End Sub
    Public Overridable Property Empresa_item As Short
        Get
            Return Me._Empresa_item
        End Get
        Set(ByVal value As Short)
            Me._Empresa_item = value
        End Set
    End Property
    Public Overridable Property Contrato_item As Integer
        Get
            Return Me._Contrato_item
        End Get
        Set(ByVal value As Integer)
            Me._Contrato_item = value
        End Set
    End Property
    Public Overridable Property CodReaj_item As Short
        Get
            Return Me._CodReaj_item
        End Get
        Set(ByVal value As Short)
            Me._CodReaj_item = value
        End Set
    End Property
    Public Overridable Property DtBase_item As Date
        Get
            Return Me._DtBase_item
        End Get
        Set(ByVal value As Date)
            Me._DtBase_item = value
        End Set
    End Property
    Public Overridable Property Indice_item As String
        Get
            Return Me._Indice_item
        End Get
        Set(ByVal value As String)
            Me._Indice_item = value
        End Set
    End Property
    Private _columnNames As _ItensReajcontrato.ItensReajcontratoColumnNames
    Public Function ColumnNames() As _ItensReajcontrato.ItensReajcontratoColumnNames
        ' The object is created on the first call and cached in the field, so later calls on the
        ' same instance return that same object, while each instance builds its own.
        If _columnNames Is Nothing Then _columnNames = New _ItensReajcontrato.ItensReajcontratoColumnNames
        Return _columnNames
    End Function
End Class
