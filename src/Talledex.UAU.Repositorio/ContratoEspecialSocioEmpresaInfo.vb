' Links a special contract to a partner company, storing registration data and a set of optional
' references as strings and Nullable integers, all behind Overridable properties. Values enter
' either through the twelve-argument constructor, which sends each one through its property
' setter, or through the setters after New(). Produto_cese and Contrato_cese are Nullable and are
' read with .Value, so they must be assigned before being read. ColumnNames creates one DAL
' column-name object per instance on its first call and caches it.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContratoEspecialSocioEmpresaInfo
      Inherits Info
   ''' <summary>
   ''' The fields are Protected, so a subclass can write them directly, skip any overridden setter,
   ''' and reset the Nullable ones to Nothing.
   ''' </summary>
   Protected _EmpresaCe_cese As Short


   Protected _EmpresaSocia_cese As Short


   Protected _DataCad_cese As DateTime

   Protected _UsrCad_cese As String


   ''' <summary>
   ''' Uses the _ce suffix, giving it the same name as ContratoEspecialInfo.NumContrato_ce, while
   ''' the other members here end in _cese.
   ''' </summary>
   Protected _NumContrato_ce As Integer


   Protected _ObraInsumo_cese As String


   Protected _ItemProcesso_cese As String


   Protected _InsumoPlanejado_cese As String


   ''' <summary>
   ''' This field and _Contrato_cese stay Nothing until assigned; the string fields also default to
   ''' Nothing.
   ''' </summary>
   Protected _Produto_cese As Nullable(Of Integer)


   Protected _Contrato_cese As Nullable(Of Integer)


   Protected _Item_cese As String


   Protected _Comp_cese As String


#Region " Construtores "

   ''' <summary>
   ''' Leaves both Nullable fields without a value, so their getters throw until the setters have
   ''' been called.
   ''' </summary>
   Public Sub New()
      MyBase.New()
   End Sub

      ''' <summary>
      ''' Produto_cese and Contrato_cese arrive as plain Integer, so every object built here has
      ''' values for both, with 0 being a real value; this constructor cannot pass an absent value.
      ''' </summary>
      Public Sub New(ByVal EmpresaCe_cese As Short, _
                           ByVal EmpresaSocia_cese As Short, _
                           ByVal DataCad_cese As DateTime, _
                           ByVal UsrCad_cese As String, _
                           ByVal NumContrato_ce As Integer, _
                           ByVal ObraInsumo_cese As String, _
                           ByVal ItemProcesso_cese As String, _
                           ByVal InsumoPlanejado_cese As String, _
                           ByVal Produto_cese As Integer, _
                           ByVal Contrato_cese As Integer, _
                           ByVal Item_cese As String, _
                           ByVal Comp_cese As String)
      ' Every assignment goes through an Overridable property, so subclass overrides run here in
      ' the listed order, before the subclass constructor body.
      Me.EmpresaCe_cese = EmpresaCe_cese
      Me.EmpresaSocia_cese = EmpresaSocia_cese
      Me.DataCad_cese = DataCad_cese
      Me.UsrCad_cese = UsrCad_cese
      Me.NumContrato_ce = NumContrato_ce
      Me.ObraInsumo_cese = ObraInsumo_cese
      Me.ItemProcesso_cese = ItemProcesso_cese
      Me.InsumoPlanejado_cese = InsumoPlanejado_cese
      Me.Produto_cese = Produto_cese
      Me.Contrato_cese = Contrato_cese
      Me.Item_cese = Item_cese
      Me.Comp_cese = Comp_cese
   End Sub

#End Region

#Region "Propriedades "

      Public Overridable Property EmpresaCe_cese() As Short
      Get
         Return _EmpresaCe_cese
      End Get
      Set(ByVal Value As Short)
         _EmpresaCe_cese = Value
      End Set
   End Property

      Public Overridable Property EmpresaSocia_cese() As Short
      Get
         Return _EmpresaSocia_cese
      End Get
      Set(ByVal Value As Short)
         _EmpresaSocia_cese = Value
      End Set
   End Property

      Public Overridable Property DataCad_cese() As DateTime
      Get
         Return _DataCad_cese
      End Get
      Set(ByVal Value As DateTime)
         _DataCad_cese = Value
      End Set
   End Property

      Public Overridable Property UsrCad_cese() As String
      Get
         Return _UsrCad_cese
      End Get
      Set(ByVal Value As String)
         _UsrCad_cese = Value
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

      Public Overridable Property ObraInsumo_cese() As String
      Get
         Return _ObraInsumo_cese
      End Get
      Set(ByVal Value As String)
         _ObraInsumo_cese = Value
      End Set
   End Property

      Public Overridable Property ItemProcesso_cese() As String
      Get
         Return _ItemProcesso_cese
      End Get
      Set(ByVal Value As String)
         _ItemProcesso_cese = Value
      End Set
   End Property

      Public Overridable Property InsumoPlanejado_cese() As String
      Get
         Return _InsumoPlanejado_cese
      End Get
      Set(ByVal Value As String)
         _InsumoPlanejado_cese = Value
      End Set
   End Property

      Public Overridable Property Produto_cese() As Integer
      Get
         ' Throws InvalidOperationException if Produto_cese was never assigned.
         Return _Produto_cese.Value
      End Get
      Set(ByVal Value As Integer)
         _Produto_cese = Value
      End Set
   End Property

      Public Overridable Property Contrato_cese() As Integer
      Get
         ' Throws InvalidOperationException if Contrato_cese was never assigned.
         Return _Contrato_cese.Value
      End Get
      Set(ByVal Value As Integer)
         _Contrato_cese = Value
      End Set
   End Property

      Public Overridable Property Item_cese() As String
      Get
         Return _Item_cese
      End Get
      Set(ByVal Value As String)
         _Item_cese = Value
      End Set
   End Property

      Public Overridable Property Comp_cese() As String
      Get
         Return _Comp_cese
      End Get
      Set(ByVal Value As String)
         _Comp_cese = Value
      End Set
   End Property

#End Region

   ''' <summary>
   ''' Column-name object for this instance; it is Nothing until the first ColumnNames call.
   ''' </summary>
   Private _colunas As _ContratoEspecialSocioEmpresa.ContratoEspecialSocioEmpresaColumnNames

      Public Function ColumnNames() As _ContratoEspecialSocioEmpresa.ContratoEspecialSocioEmpresaColumnNames
      ' The first call creates the object, and all later calls on this instance return the same
      ' one.
      If _colunas Is Nothing Then
         _colunas = New _ContratoEspecialSocioEmpresa.ContratoEspecialSocioEmpresaColumnNames
      End If
      Return _colunas
   End Function
End Class
