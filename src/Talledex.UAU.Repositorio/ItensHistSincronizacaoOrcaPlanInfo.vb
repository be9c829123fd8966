' Carries the twenty values of one record as a data object with no logic of its own. Each value
' lives in a Protected field and is read and written through an Overridable property with the same
' name minus the leading underscore. An object is built either empty, leaving every field at its
' type default, or through the full constructor, which sends each argument through its property
' setter. Only the two date fields are nullable, but their properties are typed as plain DateTime,
' so those two values must be assigned before they are read. ColumnNames lazily builds one
' column-names object per instance and returns that same object on every later call.
Imports System
Imports System.Collections.CollectionBase

''' <summary>
''' AutoDual has COM generate a dual class interface from the public members, so COM clients can
''' call these properties early or late bound. Adding or reordering public members changes the
''' interface layout that compiled COM clients depend on.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensHistSincronizacaoOrcaPlanInfo
        Inherits Talledex.UAU.DAL.Info

#Region "Variáveis"
    ''' <summary>
    ''' The fields are Protected, so a subclass can read or write them directly and bypass any
    ''' override of the matching property.
    ''' </summary>
    Protected _Num_ihsop As Int32
    Protected _NumHist_ihsop As Int32
    Protected _ItemOrca_ihsop As String
    Protected _ServOrca_ihsop As String
    Protected _UnidServOrca_ihsop As String
    Protected _QtdServOrca_ihsop As Double
    Protected _InsOrca_ihsop As String
    Protected _UnidInsOrca_ihsop As String
    Protected _QtdInsOrca_ihsop As Double
    Protected _PrecoInsOrca_ihsop As Double
    Protected _ProdEqOrca_ihsop As Double
    ''' <summary>
    ''' This field is nullable. It stays Nothing after the parameterless constructor and gets a
    ''' value only when the property setter or the full constructor assigns one. DfimOrca_ihsop on
    ''' the next line works the same way.
    ''' </summary>
    Protected _DiniOrca_ihsop As DateTime?
    Protected _DfimOrca_ihsop As DateTime?
    Protected _ProdutoPL_ihsop As Int32
    Protected _ContratoPL_ihsop As Int32
    Protected _ItemPL_ihsop As String
    Protected _ServPL_ihsop As String
    Protected _UnidServPL_ihsop As String
    Protected _InsPL_ihsop As String
    Protected _UnidInsPL_ihsop As String
#End Region

#Region "Construtores"

    ''' <summary>
    ''' Leaves every Int32 and Double field at 0, every String at Nothing, and both nullable dates
    ''' without a value.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties rather than the fields, so a subclass that
    ''' overrides a setter has that override run here, before its own constructor body. The dates
    ''' arrive as plain DateTime, so with the setters shown here both date fields end up holding a
    ''' value.
    ''' </summary>
    Public Sub New(ByVal Num_ihsop As Int32, ByVal NumHist_ihsop As Int32, ByVal ItemOrca_ihsop As String, ByVal ServOrca_ihsop As String, ByVal UnidServOrca_ihsop As String, ByVal QtdServOrca_ihsop As Double, ByVal InsOrca_ihsop As String, ByVal UnidInsOrca_ihsop As String, ByVal QtdInsOrca_ihsop As Double, ByVal PrecoInsOrca_ihsop As Double, ByVal ProdEqOrca_ihsop As Double, ByVal DiniOrca_ihsop As DateTime, ByVal DfimOrca_ihsop As DateTime, ByVal ProdutoPL_ihsop As Int32, ByVal ContratoPL_ihsop As Int32, ByVal ItemPL_ihsop As String, ByVal ServPL_ihsop As String, ByVal UnidServPL_ihsop As String, ByVal InsPL_ihsop As String, ByVal UnidInsPL_ihsop As String)
        MyBase.New()
            Me.Num_ihsop = Num_ihsop
            Me.NumHist_ihsop = NumHist_ihsop
            Me.ItemOrca_ihsop = ItemOrca_ihsop
            Me.ServOrca_ihsop = ServOrca_ihsop
            Me.UnidServOrca_ihsop = UnidServOrca_ihsop
            Me.QtdServOrca_ihsop = QtdServOrca_ihsop
            Me.InsOrca_ihsop = InsOrca_ihsop
            Me.UnidInsOrca_ihsop = UnidInsOrca_ihsop
            Me.QtdInsOrca_ihsop = QtdInsOrca_ihsop
            Me.PrecoInsOrca_ihsop = PrecoInsOrca_ihsop
            Me.ProdEqOrca_ihsop = ProdEqOrca_ihsop
            Me.DiniOrca_ihsop = DiniOrca_ihsop
            Me.DfimOrca_ihsop = DfimOrca_ihsop
            Me.ProdutoPL_ihsop = ProdutoPL_ihsop
            Me.ContratoPL_ihsop = ContratoPL_ihsop
            Me.ItemPL_ihsop = ItemPL_ihsop
            Me.ServPL_ihsop = ServPL_ihsop
            Me.UnidServPL_ihsop = UnidServPL_ihsop
            Me.InsPL_ihsop = InsPL_ihsop
            Me.UnidInsPL_ihsop = UnidInsPL_ihsop
    End Sub

#End Region

#Region "Propriedades"

    Public Overridable Property Num_ihsop() As Int32
        Get
            Return _Num_ihsop
        End Get
        Set(ByVal value As Int32)
            _Num_ihsop = value
        End Set
    End Property
    Public Overridable Property NumHist_ihsop() As Int32
        Get
            Return _NumHist_ihsop
        End Get
        Set(ByVal value As Int32)
            _NumHist_ihsop = value
        End Set
    End Property
    Public Overridable Property ItemOrca_ihsop() As String
        Get
            Return _ItemOrca_ihsop
        End Get
        Set(ByVal value As String)
            _ItemOrca_ihsop = value
        End Set
    End Property
    Public Overridable Property ServOrca_ihsop() As String
        Get
            Return _ServOrca_ihsop
        End Get
        Set(ByVal value As String)
            _ServOrca_ihsop = value
        End Set
    End Property
    Public Overridable Property UnidServOrca_ihsop() As String
        Get
            Return _UnidServOrca_ihsop
        End Get
        Set(ByVal value As String)
            _UnidServOrca_ihsop = value
        End Set
    End Property
    ''' <summary>
    ''' The setter stores any Double as given, for example 2.5 stays 2.5. Negative values and NaN
    ''' pass through unchanged.
    ''' </summary>
    Public Overridable Property QtdServOrca_ihsop() As Double
        Get
            Return _QtdServOrca_ihsop
        End Get
        Set(ByVal value As Double)
            _QtdServOrca_ihsop = value
        End Set
    End Property
    Public Overridable Property InsOrca_ihsop() As String
        Get
            Return _InsOrca_ihsop
        End Get
        Set(ByVal value As String)
            _InsOrca_ihsop = value
        End Set
    End Property
    Public Overridable Property UnidInsOrca_ihsop() As String
        Get
            Return _UnidInsOrca_ihsop
        End Get
        Set(ByVal value As String)
            _UnidInsOrca_ihsop = value
        End Set
    End Property
    Public Overridable Property QtdInsOrca_ihsop() As Double
        Get
            Return _QtdInsOrca_ihsop
        End Get
        Set(ByVal value As Double)
            _QtdInsOrca_ihsop = value
        End Set
    End Property
    Public Overridable Property PrecoInsOrca_ihsop() As Double
        Get
            Return _PrecoInsOrca_ihsop
        End Get
        Set(ByVal value As Double)
            _PrecoInsOrca_ihsop = value
        End Set
    End Property
    Public Overridable Property ProdEqOrca_ihsop() As Double
        Get
            Return _ProdEqOrca_ihsop
        End Get
        Set(ByVal value As Double)
            _ProdEqOrca_ihsop = value
        End Set
    End Property
    ''' <summary>
    ''' The getter narrows the DateTime? field to DateTime. When the field has no value, as after
    ''' the parameterless constructor, that conversion fails instead of returning a default, so
    ''' assign the value before reading it.
    ''' </summary>
    Public Overridable Property DiniOrca_ihsop() As DateTime
        Get
            Return _DiniOrca_ihsop
        End Get
        Set(ByVal value As DateTime)
            _DiniOrca_ihsop = value
        End Set
    End Property
    ''' <summary>
    ''' The getter narrows in the same way as DiniOrca_ihsop. Assigning Nothing to this property
    ''' stores DateTime.MinValue, because Nothing becomes the DateTime default before it reaches the
    ''' setter, so the field cannot be emptied again through it.
    ''' </summary>
    Public Overridable Property DfimOrca_ihsop() As DateTime
        Get
            Return _DfimOrca_ihsop
        End Get
        Set(ByVal value As DateTime)
            _DfimOrca_ihsop = value
        End Set
    End Property
    ''' <summary>
    ''' ProdutoPL_ihsop and ContratoPL_ihsop are plain Int32, so an unset value reads as 0 and
    ''' cannot be told apart from a stored 0.
    ''' </summary>
    Public Overridable Property ProdutoPL_ihsop() As Int32
        Get
            Return _ProdutoPL_ihsop
        End Get
        Set(ByVal value As Int32)
            _ProdutoPL_ihsop = value
        End Set
    End Property
    Public Overridable Property ContratoPL_ihsop() As Int32
        Get
            Return _ContratoPL_ihsop
        End Get
        Set(ByVal value As Int32)
            _ContratoPL_ihsop = value
        End Set
    End Property
    Public Overridable Property ItemPL_ihsop() As String
        Get
            Return _ItemPL_ihsop
        End Get
        Set(ByVal value As String)
            _ItemPL_ihsop = value
        End Set
    End Property
    Public Overridable Property ServPL_ihsop() As String
        Get
            Return _ServPL_ihsop
        End Get
        Set(ByVal value As String)
            _ServPL_ihsop = value
        End Set
    End Property
    Public Overridable Property UnidServPL_ihsop() As String
        Get
            Return _UnidServPL_ihsop
        End Get
        Set(ByVal value As String)
            _UnidServPL_ihsop = value
        End Set
    End Property
    Public Overridable Property InsPL_ihsop() As String
        Get
            Return _InsPL_ihsop
        End Get
        Set(ByVal value As String)
            _InsPL_ihsop = value
        End Set
    End Property
    Public Overridable Property UnidInsPL_ihsop() As String
        Get
            Return _UnidInsPL_ihsop
        End Get
        Set(ByVal value As String)
            _UnidInsPL_ihsop = value
        End Set
    End Property

    ''' <summary>
    ''' Because the method is not Shared, the Static local belongs to this instance. Each object
    ''' creates its own column-names object on the first call and returns that same reference
    ''' afterwards, so two Info objects get two different ones.
    ''' </summary>
    Public Function ColumnNames() As _ItensHistSincronizacaoOrcaPlan.ItensHistSincronizacaoOrcaPlanColumnNames
        Static _cols As _ItensHistSincronizacaoOrcaPlan.ItensHistSincronizacaoOrcaPlanColumnNames
        ' This is Nothing only before the first call on this instance.
        If _cols Is Nothing Then
            _cols = New _ItensHistSincronizacaoOrcaPlan.ItensHistSincronizacaoOrcaPlanColumnNames
        End If
        Return _cols
    End Function

#End Region

End Class
