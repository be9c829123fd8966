' Carries one row of nineteen column values as a DAL.Info-derived property bag with Private
' fields, so derived classes can change state only through the Overridable properties. Values
' arrive through the full constructor, which assigns each one via its property, or through
' individual setters after the parameterless constructor. Mes_pv, DtVen_pv and DataCad_pv are
' plain DateTime and always readable, while Qdade_pv, Preco_pv, QtdeVen_pv, Anexos_pv,
' EmpresaSi_pv, NumVenda_pv and Status_pv are Nullable-backed and throw until set. ColumnNames
' caches one PlanVenProd-specific column-name object per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual gives COM clients a dual class interface over these public properties.
''' </summary>
<Runtime.InteropServices.ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PlanVenProdInfo
      Inherits DAL.Info
      
#Region "Variables"
      ''' <summary>
      ''' Empresa_pv is a plain Int16, limited to -32768 through 32767, and reads 0 when unset.
      ''' </summary>
      Private _Empresa_pv As Int16
      Private _Obra_pv As String
      Private _Mes_pv As DateTime
      Private _Prod_pv As Int32
      Private _Contrato_pv As Int32
      Private _Plano_pv As String
      Private _NVen_pv As Int32
      ''' <summary>
      ''' DtVen_pv and DataCad_pv are plain DateTime, so an unset instance returns the default Date
      ''' value rather than throwing.
      ''' </summary>
      Private _DtVen_pv As DateTime
      ''' <summary>
      ''' Each Nullable field from here is empty on a fresh instance, and its getter throws
      ''' InvalidOperationException until a value is stored.
      ''' </summary>
      Private _Qdade_pv As System.Nullable(Of Double)
      Private _Preco_pv As System.Nullable(Of Double)
      Private _QtdeVen_pv As System.Nullable(Of Double)
      Private _ObraSi_pv As String
      Private _InsumoSI_pv As String
      Private _Anexos_pv As System.Nullable(Of Byte)
      Private _UsrCad_pv As String
      Private _DataCad_pv As DateTime
      ''' <summary>
      ''' EmpresaSi_pv is Nullable(Of Int16), while Empresa_pv is a plain Int16. On a new instance,
      ''' Empresa_pv reads 0 but EmpresaSi_pv throws.
      ''' </summary>
      Private _EmpresaSi_pv As System.Nullable(Of Int16)
      Private _NumVenda_pv As System.Nullable(Of Int32)
      Private _Status_pv As System.Nullable(Of Byte)
#End Region

#Region "Constructors"
      ''' <summary>
      ''' Leaves strings Nothing, integers 0, plain dates at their default and all seven Nullable
      ''' fields empty.
      ''' </summary>
      Public Sub New()
      End Sub

      ''' <summary>
      ''' Every Nullable column is taken as a plain value, so an instance built here has none left
      ''' empty. For example, passing Preco_pv = 10.5 and QtdeVen_pv = 2 makes both read back those
      ''' numbers at once.
      ''' </summary>
      Public Sub New(ByVal Empresa_pv As Int16, ByVal Obra_pv As String, ByVal Mes_pv As DateTime, ByVal Prod_pv As Int32, ByVal Contrato_pv As Int32, ByVal Plano_pv As String, ByVal NVen_pv As Int32, ByVal DtVen_pv As DateTime, ByVal Qdade_pv As Double, ByVal Preco_pv As Double, ByVal QtdeVen_pv As Double, ByVal ObraSi_pv As String, ByVal InsumoSI_pv As String, ByVal Anexos_pv As Byte, ByVal UsrCad_pv As String, ByVal DataCad_pv As DateTime, ByVal EmpresaSi_pv As Int16, ByVal NumVenda_pv As Int32, ByVal Status_pv As Byte)
         ' Me.property assignments route each argument through the Overridable setters, so
         ' subclass overrides see construction values. Bare names refer to the parameters.
         Me.Empresa_pv = Empresa_pv
         Me.Obra_pv = Obra_pv
         Me.Mes_pv = Mes_pv
         Me.Prod_pv = Prod_pv
         Me.Contrato_pv = Contrato_pv
         Me.Plano_pv = Plano_pv
         Me.NVen_pv = NVen_pv
         Me.DtVen_pv = DtVen_pv
         Me.Qdade_pv = Qdade_pv
         Me.Preco_pv = Preco_pv
         Me.QtdeVen_pv = QtdeVen_pv
         Me.ObraSi_pv = ObraSi_pv
         Me.InsumoSI_pv = InsumoSI_pv
         Me.Anexos_pv = Anexos_pv
         Me.UsrCad_pv = UsrCad_pv
         Me.DataCad_pv = DataCad_pv
         Me.EmpresaSi_pv = EmpresaSi_pv
         Me.NumVenda_pv = NumVenda_pv
         Me.Status_pv = Status_pv
      End Sub
#End Region

#Region "Properties"
      Public Overridable Property Empresa_pv() As Int16
         Get
            Return _Empresa_pv
         End Get
         Set
            _Empresa_pv = Value
         End Set
      End Property


      Public Overridable Property Obra_pv() As String
         Get
            Return _Obra_pv
         End Get
         Set
            _Obra_pv = Value
         End Set
      End Property


      Public Overridable Property Mes_pv() As DateTime
         Get
            Return _Mes_pv
         End Get
         Set
            _Mes_pv = Value
         End Set
      End Property


      Public Overridable Property Prod_pv() As Int32
         Get
            Return _Prod_pv
         End Get
         Set
            _Prod_pv = Value
         End Set
      End Property


      Public Overridable Property Contrato_pv() As Int32
         Get
            Return _Contrato_pv
         End Get
         Set
            _Contrato_pv = Value
         End Set
      End Property


      Public Overridable Property Plano_pv() As String
         Get
            Return _Plano_pv
         End Get
         Set
            _Plano_pv = Value
         End Set
      End Property


      Public Overridable Property NVen_pv() As Int32
         Get
            Return _NVen_pv
         End Get
         Set
            _NVen_pv = Value
         End Set
      End Property


      Public Overridable Property DtVen_pv() As DateTime
         Get
            Return _DtVen_pv
         End Get
         Set
            _DtVen_pv = Value
         End Set
      End Property


      Public Overridable Property Qdade_pv() As Double
         Get
            Return _Qdade_pv.Value
         End Get
         Set
            _Qdade_pv = New System.Nullable(Of Double)(Value)
         End Set
      End Property


      ''' <summary>
      ''' Preco_pv, Qdade_pv and QtdeVen_pv are stored independently. No setter derives one from
      ''' another.
      ''' </summary>
      Public Overridable Property Preco_pv() As Double
         Get
            Return _Preco_pv.Value
         End Get
         Set
            _Preco_pv = New System.Nullable(Of Double)(Value)
         End Set
      End Property


      Public Overridable Property QtdeVen_pv() As Double
         Get
            Return _QtdeVen_pv.Value
         End Get
         Set
            _QtdeVen_pv = New System.Nullable(Of Double)(Value)
         End Set
      End Property


      Public Overridable Property ObraSi_pv() As String
         Get
            Return _ObraSi_pv
         End Get
         Set
            _ObraSi_pv = Value
         End Set
      End Property


      Public Overridable Property InsumoSI_pv() As String
         Get
            Return _InsumoSI_pv
         End Get
         Set
            _InsumoSI_pv = Value
         End Set
      End Property


      Public Overridable Property Anexos_pv() As Byte
         Get
            Return _Anexos_pv.Value
         End Get
         Set
            _Anexos_pv = New System.Nullable(Of Byte)(Value)
         End Set
      End Property


      Public Overridable Property UsrCad_pv() As String
         Get
            Return _UsrCad_pv
         End Get
         Set
            _UsrCad_pv = Value
         End Set
      End Property


      Public Overridable Property DataCad_pv() As DateTime
         Get
            Return _DataCad_pv
         End Get
         Set
            _DataCad_pv = Value
         End Set
      End Property


      ''' <summary>
      ''' The getter unwraps with .Value and the setter always stores a filled Nullable, so the
      ''' field cannot be emptied again through this property.
      ''' </summary>
      Public Overridable Property EmpresaSi_pv() As Int16
         Get
            Return _EmpresaSi_pv.Value
         End Get
         Set
            _EmpresaSi_pv = New System.Nullable(Of Int16)(Value)
         End Set
      End Property


      Public Overridable Property NumVenda_pv() As Int32
         Get
            Return _NumVenda_pv.Value
         End Get
         Set
            _NumVenda_pv = New System.Nullable(Of Int32)(Value)
         End Set
      End Property


      ''' <summary>
      ''' Status_pv is a Byte, limited to 0 through 255, and throws on read until set.
      ''' </summary>
      Public Overridable Property Status_pv() As Byte
         Get
            Return _Status_pv.Value
         End Get
         Set
            _Status_pv = New System.Nullable(Of Byte)(Value)
         End Set
      End Property
#End Region

#Region "ColumnNames"
      ''' <summary>
      ''' Per-instance cache that is created on the first ColumnNames call.
      ''' </summary>
      Private _cn As _PlanVenProd.PlanVenProdColumnNames

      ''' <summary>
      ''' Shadows hides any inherited ColumnNames. Callers must hold a PlanVenProdInfo-typed
      ''' reference to reach this version.
      ''' </summary>
      Public Shadows Function ColumnNames() As _PlanVenProd.PlanVenProdColumnNames
         ' Builds the object only once, so later calls on the same instance return the identical
         ' reference.
         If _cn Is Nothing Then
            _cn = New _PlanVenProd.PlanVenProdColumnNames
         End If
         Return _cn
      End Function
#End Region

End Class
