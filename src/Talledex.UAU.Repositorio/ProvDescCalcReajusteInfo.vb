' Holds the six values of one ProvDescCalcReajuste record as a mutable, COM-visible object,
' created empty or from all six values at once. The constructor takes CodProvDesc before NumCapRH
' and the date, and passes each value through its property setter. Only Valor and Qtde use
' nullable fields behind Double properties. ColumnNames caches one column-names object per
' instance.
Imports Talledex.UAU.DAL
Imports System
Imports Talledex.UAU.DAL.ADO

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProvDescCalcReajusteInfo
    Inherits Info
    ' Inicializa uma nova instância da classe ProvDescCalcReajusteInfo.
    Public Sub New()
    End Sub
    
    ' Inicializa uma nova instância da classe ProvDescCalcReajusteInfo.
    Public Sub New(CodProvDesc_PDCReaj As Short, NumCapRH_PDCReaj As Integer, DataFolha_PDCReaj As DateTime, Valor_PDCReaj As Double, Qtde_PDCReaj As Double, CodESocial_PDCReaj As String)
' Setting through the Overridable properties lets derived-class overrides run during construction;
' callers passing positional arguments must follow this order, with the code before NumCapRH and
' the date.
Me.CodProvDesc_PDCReaj = CodProvDesc_PDCReaj
Me.NumCapRH_PDCReaj = NumCapRH_PDCReaj
Me.DataFolha_PDCReaj = DataFolha_PDCReaj
Me.Valor_PDCReaj = Valor_PDCReaj
Me.Qtde_PDCReaj = Qtde_PDCReaj
Me.CodESocial_PDCReaj = CodESocial_PDCReaj
    End Sub

    Private _CodProvDesc_PDCReaj As Short
    
    Private _NumCapRH_PDCReaj As Integer
    
    Private _DataFolha_PDCReaj As DateTime
    
    ''' <summary>
    ''' Nullable, but the Double setter always stores a value, so it is Nothing only if never
    ''' assigned after parameterless construction.
    ''' </summary>
    Private _Valor_PDCReaj As Double?
    
    Private _Qtde_PDCReaj As Double?
    
    Private _CodESocial_PDCReaj As String
    
    Public Overridable Property CodProvDesc_PDCReaj() As Short 
        Get
            Return _CodProvDesc_PDCReaj
        End Get
        Set(value As Short)
            _CodProvDesc_PDCReaj = value
        End Set
    End Property
    Public Overridable Property NumCapRH_PDCReaj() As Integer 
        Get
            Return _NumCapRH_PDCReaj
        End Get
        Set(value As Integer)
            _NumCapRH_PDCReaj = value
        End Set
    End Property
    Public Overridable Property DataFolha_PDCReaj() As DateTime 
        Get
            Return _DataFolha_PDCReaj
        End Get
        Set(value As DateTime)
            _DataFolha_PDCReaj = value
        End Set
    End Property
    Public Overridable Property Valor_PDCReaj() As Double 
        Get
            Return _Valor_PDCReaj
        End Get
        Set(value As Double)
            _Valor_PDCReaj = value
        End Set
    End Property
    Public Overridable Property Qtde_PDCReaj() As Double 
        Get
            Return _Qtde_PDCReaj
        End Get
        Set(value As Double)
            _Qtde_PDCReaj = value
        End Set
    End Property
    Public Overridable Property CodESocial_PDCReaj() As String 
        Get
            Return _CodESocial_PDCReaj
        End Get
        Set(value As String)
            _CodESocial_PDCReaj = value
        End Set
    End Property
    
    Private _ColumnNames As _ProvDescCalcReajuste.ProvDescCalcReajusteColumnNames

    ''' <summary>
    ''' The first call creates and stores the column-names object; later calls return the stored
    ''' one.
    ''' </summary>
    Public Function ColumnNames() As _ProvDescCalcReajuste.ProvDescCalcReajusteColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ProvDescCalcReajuste.ProvDescCalcReajusteColumnNames
        End If
        
        Return _ColumnNames
    End Function

End Class
