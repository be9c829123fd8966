' Holds one special-contract record of seven values behind Overridable properties, and creates its
' DAL column-name object lazily. DataTermino_ce is the only Nullable field, and its getter unwraps
' with .Value, so the end date has to be set, by the full constructor or the setter, before it is
' read.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContratoEspecialInfo
   Inherits Info
   Private _Empresa_ce As Short
   Private _Descricao_ce As String
   Private _DataRegistro_ce As DateTime
   ''' <summary>
   ''' Nullable, so an object can carry no end date, whereas DataRegistro_ce and DataCad_ce are
   ''' plain DateTime and default to DateTime.MinValue.
   ''' </summary>
   Private _DataTermino_ce As Nullable(Of DateTime)
   Private _DataCad_ce As DateTime
   Private _UsrCad_ce As String
   Private _NumContrato_ce As Integer
#Region "Construtores"
   Public Sub New()
      MyBase.New()
   End Sub

   ''' <summary>
   ''' This constructor requires an end date, so a record without one has to be built with New() and
   ''' the other setters. The values are written through the Overridable properties in the order
   ''' listed.
   ''' </summary>
   Public Sub New(ByVal Empresa_ce As Short, _
           ByVal Descricao_ce As String, _
           ByVal DataRegistro_ce As DateTime, _
           ByVal DataTermino_ce As DateTime, _
           ByVal DataCad_ce As DateTime, _
           ByVal UsrCad_ce As String, _
           ByVal NumContrato_ce As Integer)

      Me.Empresa_ce = Empresa_ce
      Me.Descricao_ce = Descricao_ce
      Me.DataRegistro_ce = DataRegistro_ce
      Me.DataTermino_ce = DataTermino_ce
      Me.DataCad_ce = DataCad_ce
      Me.UsrCad_ce = UsrCad_ce
      Me.NumContrato_ce = NumContrato_ce

    End Sub
#End Region

#Region "Propriedades "

   Public Overridable Property Empresa_ce() As Short
      Get
         Return _Empresa_ce
      End Get
      Set(ByVal Value As Short)
         _Empresa_ce = Value
      End Set
   End Property

   Public Overridable Property Descricao_ce() As String
      Get
         Return _Descricao_ce
      End Get
      Set(ByVal Value As String)
         _Descricao_ce = Value
      End Set
   End Property

   Public Overridable Property DataRegistro_ce() As DateTime
      Get
         Return _DataRegistro_ce
      End Get
      Set(ByVal Value As DateTime)
         _DataRegistro_ce = Value
      End Set
   End Property

   Public Overridable Property DataTermino_ce() As DateTime
      Get
         ' Throws InvalidOperationException when no end date has been assigned.
         Return _DataTermino_ce.Value
      End Get
      Set(ByVal Value As DateTime)
         _DataTermino_ce = Value
      End Set
   End Property

   Public Overridable Property DataCad_ce() As DateTime
      Get
         Return _DataCad_ce
      End Get
      Set(ByVal Value As DateTime)
         _DataCad_ce = Value
      End Set
   End Property

   Public Overridable Property UsrCad_ce() As String
      Get
         Return _UsrCad_ce
      End Get
      Set(ByVal Value As String)
         _UsrCad_ce = Value
      End Set
   End Property

   Public Overridable Property NumContrato_ce() As Integer
      Get
         Return _NumContrato_ce
      End Get
      Set(ByVal Value As Integer)
         _NumContrato_ce = Value
      End Set
   End Property

#End Region

   Private _colunas As _ContratoEspecial.ContratoEspecialColumnNames
   Public Function ColumnNames() As _ContratoEspecial.ContratoEspecialColumnNames
      ' Creates the column-name object once per instance; later calls return the cached reference.
      If _colunas Is Nothing Then
         _colunas = New _ContratoEspecial.ContratoEspecialColumnNames
      End If
      Return _colunas
   End Function
End Class
