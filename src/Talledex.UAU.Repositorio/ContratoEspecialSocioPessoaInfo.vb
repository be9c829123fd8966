' Links a special contract to a person code, with the same registration fields and optional
' references as the partner-company variant, but with _cesp names. Values come in through the
' twelve-argument constructor, which routes each one through its Overridable setter, or through
' the setters after New(). Produto_cesp and Contrato_cesp are Nullable and unwrapped with .Value
' on read, so they must be set first. ColumnNames creates its DAL column-name object lazily and
' caches it per instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContratoEspecialSocioPessoaInfo
      Inherits Info
   ''' <summary>
   ''' The fields are Protected, so subclasses may bypass the properties, including setting the
   ''' Nullable fields back to Nothing.
   ''' </summary>
   Protected _CodPes_cesp As Integer


   Protected _Empresa_cesp As Short


   Protected _UsrCad_cesp As String


   Protected _DataCad_cesp As DateTime


   ''' <summary>
   ''' Keeps the _ce suffix, the same name used by ContratoEspecialInfo and
   ''' ContratoEspecialSocioEmpresaInfo, instead of _cesp.
   ''' </summary>
   Protected _NumContrato_ce As Integer


   Protected _ObraInsumo_cesp As String


   Protected _ItemProcesso_cesp As String


   Protected _InsumoPlanejado_cesp As String


   ''' <summary>
   ''' This field and _Contrato_cesp have no value until assigned, unlike the plain Integer fields,
   ''' which default to 0.
   ''' </summary>
   Protected _Produto_cesp As Nullable(Of Integer)


   Protected _Contrato_cesp As Nullable(Of Integer)


   Protected _Item_cesp As String


   Protected _Comp_cesp As String


#Region " Construtores "

   ''' <summary>
   ''' Leaves the two Nullable fields empty, so reading Produto_cesp or Contrato_cesp throws until
   ''' they are set.
   ''' </summary>
   Public Sub New()
      MyBase.New()
   End Sub

   ''' <summary>
   ''' The two Nullable values are taken as plain Integer, so an object built here always has both
   ''' set; an absent value is only possible through New().
   ''' </summary>
   Public Sub New(ByVal CodPes_cesp As Integer, _
                        ByVal Empresa_cesp As Short, _
                        ByVal UsrCad_cesp As String, _
                        ByVal DataCad_cesp As DateTime, _
                        ByVal NumContrato_ce As Integer, _
                        ByVal ObraInsumo_cesp As String, _
                        ByVal ItemProcesso_cesp As String, _
                        ByVal InsumoPlanejado_cesp As String, _
                        ByVal Produto_cesp As Integer, _
                        ByVal Contrato_cesp As Integer, _
                        ByVal Item_cesp As String, _
                        ByVal Comp_cesp As String)
      ' Goes through the Overridable properties, so any subclass setter override runs during
      ' construction, in this order.
      Me.CodPes_cesp = CodPes_cesp
      Me.Empresa_cesp = Empresa_cesp
      Me.UsrCad_cesp = UsrCad_cesp
      Me.DataCad_cesp = DataCad_cesp
      Me.NumContrato_ce = NumContrato_ce
      Me.ObraInsumo_cesp = ObraInsumo_cesp
      Me.ItemProcesso_cesp = ItemProcesso_cesp
      Me.InsumoPlanejado_cesp = InsumoPlanejado_cesp
      Me.Produto_cesp = Produto_cesp
      Me.Contrato_cesp = Contrato_cesp
      Me.Item_cesp = Item_cesp
      Me.Comp_cesp = Comp_cesp
   End Sub

#End Region

#Region "Propriedades "

    Public Overridable Property CodPes_cesp() As Integer
      Get
         Return _CodPes_cesp
      End Get
      Set(ByVal Value As Integer)
         _CodPes_cesp = Value
      End Set
   End Property


    Public Overridable Property Empresa_cesp() As Short
      Get
         Return _Empresa_cesp
      End Get
      Set(ByVal Value As Short)
         _Empresa_cesp = Value
      End Set
   End Property


    Public Overridable Property UsrCad_cesp() As String
      Get
         Return _UsrCad_cesp
      End Get
      Set(ByVal Value As String)
         _UsrCad_cesp = Value
      End Set
   End Property


    Public Overridable Property DataCad_cesp() As DateTime
      Get
         Return _DataCad_cesp
      End Get
      Set(ByVal Value As DateTime)
         _DataCad_cesp = Value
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


    Public Overridable Property ObraInsumo_cesp() As String
      Get
         Return _ObraInsumo_cesp
      End Get
      Set(ByVal Value As String)
         _ObraInsumo_cesp = Value
      End Set
   End Property


    Public Overridable Property ItemProcesso_cesp() As String
      Get
         Return _ItemProcesso_cesp
      End Get
      Set(ByVal Value As String)
         _ItemProcesso_cesp = Value
      End Set
   End Property


    Public Overridable Property InsumoPlanejado_cesp() As String
      Get
         Return _InsumoPlanejado_cesp
      End Get
      Set(ByVal Value As String)
         _InsumoPlanejado_cesp = Value
      End Set
   End Property


    Public Overridable Property Produto_cesp() As Integer
      Get
         ' Throws InvalidOperationException when _Produto_cesp holds no value.
         Return _Produto_cesp.Value
      End Get
      Set(ByVal Value As Integer)
         _Produto_cesp = Value
      End Set
   End Property


    Public Overridable Property Contrato_cesp() As Integer
      Get
         ' Throws InvalidOperationException when _Contrato_cesp holds no value.
         Return _Contrato_cesp.Value
      End Get
      Set(ByVal Value As Integer)
         _Contrato_cesp = Value
      End Set
   End Property


    Public Overridable Property Item_cesp() As String
      Get
         Return _Item_cesp
      End Get
      Set(ByVal Value As String)
         _Item_cesp = Value
      End Set
   End Property


    Public Overridable Property Comp_cesp() As String
      Get
         Return _Comp_cesp
      End Get
      Set(ByVal Value As String)
         _Comp_cesp = Value
      End Set
   End Property


#End Region

   ''' <summary>
   ''' Column-name object for this instance; it is created on the first ColumnNames call.
   ''' </summary>
   Private _colunas As _ContratoEspecialSocioPessoa.ContratoEspecialSocioPessoaColumnNames

   Public Function ColumnNames() As _ContratoEspecialSocioPessoa.ContratoEspecialSocioPessoaColumnNames
      ' Builds the object only once; every later call on the same instance returns the cached
      ' reference.
      If _colunas Is Nothing Then
         _colunas = New _ContratoEspecialSocioPessoa.ContratoEspecialSocioPessoaColumnNames
      End If
      Return _colunas
   End Function
End Class
