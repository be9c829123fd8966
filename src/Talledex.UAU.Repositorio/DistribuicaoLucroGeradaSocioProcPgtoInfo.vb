' Holds four values in Private fields behind Overridable properties that store and return them
' unchanged. There is an empty constructor and a full one that fills all four. ColumnNames creates
' its _DistribuicaoLucroGeradaSocioProcPgto ColumnNames object on the first call and returns the
' same one afterwards.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DistribuicaoLucroGeradaSocioProcPgtoInfo
Inherits Info

#Region "String constants"

      	 
#End Region

#Region "Campos privados"

       Private _Id_dlgsp As Integer
       Private _Empresa_dlgsp As Short
       ''' <summary>
       ''' Obra_dlgsp stays Nothing after the empty constructor, so code reading it must allow for
       ''' that.
       ''' </summary>
       Private _Obra_dlgsp As String
       Private _NumProc_dlgsp As Integer
#End Region

#Region "Construtores"

   Public Sub New()
   End Sub

   ''' <summary>
   ''' Assigns through the Overridable properties, not the fields, so an overriding setter in a
   ''' derived class runs here before the derived constructor's own body.
   ''' </summary>
   Public Sub New(ByVal Id_dlgsp As Integer, ByVal Empresa_dlgsp As Short, ByVal Obra_dlgsp As String, ByVal NumProc_dlgsp As Integer)

       Me.Id_dlgsp = Id_dlgsp
       Me.Empresa_dlgsp = Empresa_dlgsp
       Me.Obra_dlgsp = Obra_dlgsp
       Me.NumProc_dlgsp = NumProc_dlgsp
   End Sub
#End Region	

#Region "Propriedades"

   Public Overridable Property Id_dlgsp() As Integer
       Get
           Return Me._Id_dlgsp
       End Get
       Set(ByVal Value As Integer)
           Me._Id_dlgsp = Value
       End Set
   End Property


   Public Overridable property Empresa_dlgsp() As Short
       Get
           Return Me._Empresa_dlgsp
       End Get
       Set(ByVal Value As Short)
           Me._Empresa_dlgsp = Value
       End Set
   End Property


   Public Overridable property Obra_dlgsp() As String
       Get
           Return Me._Obra_dlgsp
       End Get
       Set(ByVal Value As String)
           Me._Obra_dlgsp = Value
       End Set
   End Property


   Public Overridable property NumProc_dlgsp() As Integer
       Get
           Return Me._NumProc_dlgsp
       End Get
       Set(ByVal Value As Integer)
           Me._NumProc_dlgsp = Value
       End Set
   End Property

#End Region

#Region "Métodos"

   ''' <summary>
   ''' The first call creates the object and caches it in bn; later calls on the same instance
   ''' return that cached reference.
   ''' </summary>
   Public Function ColumnNames() As _DistribuicaoLucroGeradaSocioProcPgto.DistribuicaoLucroGeradaSocioProcPgtoColumnNames
If bn Is Nothing Then 
bn = New _DistribuicaoLucroGeradaSocioProcPgto.DistribuicaoLucroGeradaSocioProcPgtoColumnNames
End If 
Return DirectCast(bn, _DistribuicaoLucroGeradaSocioProcPgto.DistribuicaoLucroGeradaSocioProcPgtoColumnNames)
End Function

Private bn As _DistribuicaoLucroGeradaSocioProcPgto.DistribuicaoLucroGeradaSocioProcPgtoColumnNames		 

#End Region

End Class
