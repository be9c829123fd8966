' Holds one history record made up of three numeric key fields, string codes, plain Integer
' references and two Double amounts, all behind Overridable properties, plus a DAL column-name
' object that is created on first use and then cached. Objects are filled either by the
' eleven-argument constructor, which writes through the properties, or by the setters after New().
' Only the two amounts are Nullable, and their getters unwrap with .Value, so those amounts must
' be assigned before they are read.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContratoPlHistInfo
   Inherits Info
   Private _EmpresaContHist_ContPlHist As Short
   Private _CodContHist_ContPlHist As Integer
   Private _NumContHist_ContPlHist As Integer
   Private _Obra_ContPlHist As String
   ''' <summary>
   ''' Contrato and Produto are plain Integer here, so an unset value reads as 0 rather than
   ''' throwing as the Nullable references in the ContratoEspecialSocio types do.
   ''' </summary>
   Private _Contrato_ContPlHist As Integer
   Private _Produto_ContPlHist As Integer
   Private _Item_ContPlHist As String
   Private _Serv_ContPlHist As String
   Private _Ins_ContPlHist As String
   ''' <summary>
   ''' The amounts are Nullable(Of Double), so "no amount" is distinct from 0.0 while the object
   ''' holds it, but the getters cannot return that absence.
   ''' </summary>
   Private _ValorVinc_ContPlHist As Nullable(Of Double)
   Private _ValorAprov_ContPlHist As Nullable(Of Double)
#Region "Construtores"
   ''' <summary>
   ''' Leaves both amounts with no value, so reading ValorVinc_ContPlHist or ValorAprov_ContPlHist
   ''' throws until they are set.
   ''' </summary>
   Public Sub New()
      MyBase.New()
   End Sub

   ''' <summary>
   ''' Both amounts are taken as plain Double, so any object built here has them set, for example
   ''' 0.0 rather than absent.
   ''' </summary>
   Public Sub New(ByVal EmpresaContHist_ContPlHist As Short, _
           ByVal CodContHist_ContPlHist As Integer, _
           ByVal NumContHist_ContPlHist As Integer, _
           ByVal Obra_ContPlHist As String, _
           ByVal Contrato_ContPlHist As Integer, _
           ByVal Produto_ContPlHist As Integer, _
           ByVal Item_ContPlHist As String, _
           ByVal Serv_ContPlHist As String, _
           ByVal Ins_ContPlHist As String, _
           ByVal ValorVinc_ContPlHist As Double, _
           ByVal ValorAprov_ContPlHist As Double)

      ' Assigns through the Overridable properties, so subclass setter overrides run during
      ' construction, in the listed order.
      Me.EmpresaContHist_ContPlHist = EmpresaContHist_ContPlHist
      Me.CodContHist_ContPlHist = CodContHist_ContPlHist
      Me.NumContHist_ContPlHist = NumContHist_ContPlHist
      Me.Obra_ContPlHist = Obra_ContPlHist
      Me.Contrato_ContPlHist = Contrato_ContPlHist
      Me.Produto_ContPlHist = Produto_ContPlHist
      Me.Item_ContPlHist = Item_ContPlHist
      Me.Serv_ContPlHist = Serv_ContPlHist
      Me.Ins_ContPlHist = Ins_ContPlHist
      Me.ValorVinc_ContPlHist = ValorVinc_ContPlHist
      Me.ValorAprov_ContPlHist = ValorAprov_ContPlHist

    End Sub
#End Region

#Region "Propriedades "

   Public Overridable Property EmpresaContHist_ContPlHist() As Short
      Get
         Return _EmpresaContHist_ContPlHist
      End Get
      Set(ByVal Value As Short)
         _EmpresaContHist_ContPlHist = Value
      End Set
   End Property

   Public Overridable Property CodContHist_ContPlHist() As Integer
      Get
         Return _CodContHist_ContPlHist
      End Get
      Set(ByVal Value As Integer)
         _CodContHist_ContPlHist = Value
      End Set
   End Property

   Public Overridable Property NumContHist_ContPlHist() As Integer
      Get
         Return _NumContHist_ContPlHist
      End Get
      Set(ByVal Value As Integer)
         _NumContHist_ContPlHist = Value
      End Set
   End Property

   Public Overridable Property Obra_ContPlHist() As String
      Get
         Return _Obra_ContPlHist
      End Get
      Set(ByVal Value As String)
         _Obra_ContPlHist = Value
      End Set
   End Property

   Public Overridable Property Contrato_ContPlHist() As Integer
      Get
         Return _Contrato_ContPlHist
      End Get
      Set(ByVal Value As Integer)
         _Contrato_ContPlHist = Value
      End Set
   End Property

   Public Overridable Property Produto_ContPlHist() As Integer
      Get
         Return _Produto_ContPlHist
      End Get
      Set(ByVal Value As Integer)
         _Produto_ContPlHist = Value
      End Set
   End Property

   Public Overridable Property Item_ContPlHist() As String
      Get
         Return _Item_ContPlHist
      End Get
      Set(ByVal Value As String)
         _Item_ContPlHist = Value
      End Set
   End Property

   Public Overridable Property Serv_ContPlHist() As String
      Get
         Return _Serv_ContPlHist
      End Get
      Set(ByVal Value As String)
         _Serv_ContPlHist = Value
      End Set
   End Property

   Public Overridable Property Ins_ContPlHist() As String
      Get
         Return _Ins_ContPlHist
      End Get
      Set(ByVal Value As String)
         _Ins_ContPlHist = Value
      End Set
   End Property

   Public Overridable Property ValorVinc_ContPlHist() As Double
      Get
         ' Throws InvalidOperationException if no linked amount has been assigned.
         Return _ValorVinc_ContPlHist.Value
      End Get
      Set(ByVal Value As Double)
         _ValorVinc_ContPlHist = Value
      End Set
   End Property

   Public Overridable Property ValorAprov_ContPlHist() As Double
      Get
         ' Throws InvalidOperationException if no approved amount has been assigned.
         Return _ValorAprov_ContPlHist.Value
      End Get
      Set(ByVal Value As Double)
         _ValorAprov_ContPlHist = Value
      End Set
   End Property

#End Region

   ''' <summary>
   ''' Column-name object for this instance; it stays Nothing until ColumnNames is first called.
   ''' </summary>
   Private _colunas As _ContratoPlHist.ContratoPlHistColumnNames
   Public Function ColumnNames() As _ContratoPlHist.ContratoPlHistColumnNames
      ' The first call creates the object, and later calls on this instance return the same
      ' reference.
      If _colunas Is Nothing Then
         _colunas = New _ContratoPlHist.ContratoPlHistColumnNames
      End If
      Return _colunas
   End Function
End Class
