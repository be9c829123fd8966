' Carries nine values in memory in private fields, each behind an overridable property that stores
' and returns it unchanged. No field is nullable, so an instance made with New() reads as 0, 0.0,
' Nothing or DateTime.MinValue until filled. The nine-argument constructor assigns every value
' through the setters in parameter order, so derived overrides take part during construction. The
' quantity is a Double and is not rounded, compared with anything or kept non-negative here.
' ColumnNames creates one _LocalInsEstoque.LocalInsEstoqueColumnNames object on first use and
' returns the same one afterwards.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has COM interop generate a dual interface from the public members in declaration order,
''' so reordering them changes it for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class LocalInsEstoqueInfo
    Inherits Info
    
    ''' <summary>
    ''' Short, limiting stored values to -32768 through 32767.
    ''' </summary>
    Private _Empresa_LocEst As Short
    Private _Obra_LocEst As String
    Private _CodIns_LocEst As String
    Private _CodLocArm_LocEst As String
    Private _NumEst_LocEst As Integer
    Private _CodUn_LocEst As String
    ''' <summary>
    ''' Double, so fractional quantities are kept as binary floating point; a value such as 0.1 is
    ''' stored approximately, and any sign, including negative, is accepted.
    ''' </summary>
    Private _QtdeEst_LocEst As Double
    Private _UsrAlt_LocEst As String
    Private _DataAlt_LocEst As DateTime
    
    Public Sub New()
        MyBase.New()
    End Sub   
        
    ''' <summary>
    ''' Chains to the parameterless constructor, then assigns all nine arguments through the
    ''' overridable properties.
    ''' </summary>
    Public Sub New(ByVal Empresa_LocEst As Short,ByVal Obra_LocEst As String,ByVal CodIns_LocEst As String,ByVal CodLocArm_LocEst As String,ByVal NumEst_LocEst As Integer,ByVal CodUn_LocEst As String,ByVal QtdeEst_LocEst As Double,ByVal UsrAlt_LocEst As String,ByVal DataAlt_LocEst As DateTime)
        Me.New()
        Me.Empresa_LocEst=Empresa_LocEst
        Me.Obra_LocEst=Obra_LocEst
        Me.CodIns_LocEst=CodIns_LocEst
        Me.CodLocArm_LocEst=CodLocArm_LocEst
        Me.NumEst_LocEst=NumEst_LocEst
        Me.CodUn_LocEst=CodUn_LocEst
        Me.QtdeEst_LocEst=QtdeEst_LocEst
        Me.UsrAlt_LocEst=UsrAlt_LocEst
        Me.DataAlt_LocEst=DataAlt_LocEst
    End Sub
       
    Public Overridable Property Empresa_LocEst As Short
        Get
            Return Me._Empresa_LocEst
        End Get
        Set
            Me._Empresa_LocEst = Value
        End Set
    End Property
    
    Public Overridable Property Obra_LocEst As String
        Get
            Return Me._Obra_LocEst
        End Get
        Set
            Me._Obra_LocEst = Value
        End Set
    End Property
    
    Public Overridable Property CodIns_LocEst As String
        Get
            Return Me._CodIns_LocEst
        End Get
        Set
            Me._CodIns_LocEst = Value
        End Set
    End Property
    
    Public Overridable Property CodLocArm_LocEst As String
        Get
            Return Me._CodLocArm_LocEst
        End Get
        Set
            Me._CodLocArm_LocEst = Value
        End Set
    End Property
    
    Public Overridable Property NumEst_LocEst As Integer
        Get
            Return Me._NumEst_LocEst
        End Get
        Set
            Me._NumEst_LocEst = Value
        End Set
    End Property
    
    Public Overridable Property CodUn_LocEst As String
        Get
            Return Me._CodUn_LocEst
        End Get
        Set
            Me._CodUn_LocEst = Value
        End Set
    End Property
    
    Public Overridable Property QtdeEst_LocEst As Double
        Get
            Return Me._QtdeEst_LocEst
        End Get
        Set
            Me._QtdeEst_LocEst = Value
        End Set
    End Property
    
    Public Overridable Property UsrAlt_LocEst As String
        Get
            Return Me._UsrAlt_LocEst
        End Get
        Set
            Me._UsrAlt_LocEst = Value
        End Set
    End Property
    
    Public Overridable Property DataAlt_LocEst As DateTime
        Get
            Return Me._DataAlt_LocEst
        End Get
        Set
            Me._DataAlt_LocEst = Value
        End Set
    End Property
    
	''' <summary>
	''' Nothing until the first ColumnNames call, then holds the object shared by later calls.
	''' </summary>
	Private _ColumnNames As _LocalInsEstoque.LocalInsEstoqueColumnNames
	Public Function ColumnNames() As _LocalInsEstoque.LocalInsEstoqueColumnNames
		' Only the first call creates the object; every later call on this instance returns it.
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _LocalInsEstoque.LocalInsEstoqueColumnNames
		End If
		Return _ColumnNames
	End Function

End Class
