' Holds six values in Private fields, each behind an Overridable property that stores and returns
' it unchanged. Instances start empty or are filled by the full constructor, which routes every
' value through those properties. ColumnNames lazily creates one
' _DistribuicaoLucroGeradaSocioTransfBco ColumnNames object per instance and reuses it.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DistribuicaoLucroGeradaSocioTransfBcoInfo
Inherits Info

#Region "String constants"

      	 
#End Region

#Region "Campos privados"

       Private _Id_dlgst As Integer
       Private _EmpresaTb_dlgst As Short
       Private _NumDocTb_dlgst As String
       ''' <summary>
       ''' Date is a value type, so after the empty constructor DataTb_dlgst holds Date.MinValue
       ''' rather than an absent value.
       ''' </summary>
       Private _DataTb_dlgst As Date
       ''' <summary>
       ''' BcoDebTb_dlgst and EmpresaTb_dlgst are Shorts. The account and document fields are
       ''' Strings kept exactly as assigned, so leading zeros in them are preserved.
       ''' </summary>
       Private _BcoDebTb_dlgst As Short
       Private _ContaDebTb_dlgst As String
#End Region

#Region "Construtores"

   Public Sub New()
   End Sub

   ''' <summary>
   ''' Each assignment goes through an Overridable property, so a derived class's setter override
   ''' runs here, before that class's constructor body.
   ''' </summary>
   Public Sub New(ByVal Id_dlgst As Integer, ByVal EmpresaTb_dlgst As Short, ByVal NumDocTb_dlgst As String, ByVal DataTb_dlgst As Date, ByVal BcoDebTb_dlgst As Short, ByVal ContaDebTb_dlgst As String)

       Me.Id_dlgst = Id_dlgst
       Me.EmpresaTb_dlgst = EmpresaTb_dlgst
       Me.NumDocTb_dlgst = NumDocTb_dlgst
       Me.DataTb_dlgst = DataTb_dlgst
       Me.BcoDebTb_dlgst = BcoDebTb_dlgst
       Me.ContaDebTb_dlgst = ContaDebTb_dlgst
   End Sub
#End Region	

#Region "Propriedades"

   Public Overridable Property Id_dlgst() As Integer
       Get
           Return Me._Id_dlgst
       End Get
       Set(ByVal Value As Integer)
           Me._Id_dlgst = Value
       End Set
   End Property


   Public Overridable property EmpresaTb_dlgst() As Short
       Get
           Return Me._EmpresaTb_dlgst
       End Get
       Set(ByVal Value As Short)
           Me._EmpresaTb_dlgst = Value
       End Set
   End Property


   Public Overridable property NumDocTb_dlgst() As String
       Get
           Return Me._NumDocTb_dlgst
       End Get
       Set(ByVal Value As String)
           Me._NumDocTb_dlgst = Value
       End Set
   End Property


   Public Overridable property DataTb_dlgst() As Date
       Get
           Return Me._DataTb_dlgst
       End Get
       Set(ByVal Value As Date)
           Me._DataTb_dlgst = Value
       End Set
   End Property


   Public Overridable property BcoDebTb_dlgst() As Short
       Get
           Return Me._BcoDebTb_dlgst
       End Get
       Set(ByVal Value As Short)
           Me._BcoDebTb_dlgst = Value
       End Set
   End Property


   Public Overridable property ContaDebTb_dlgst() As String
       Get
           Return Me._ContaDebTb_dlgst
       End Get
       Set(ByVal Value As String)
           Me._ContaDebTb_dlgst = Value
       End Set
   End Property

#End Region

#Region "Métodos"

   ''' <summary>
   ''' Creates the cached object only when bn is Nothing, so repeated calls return one shared
   ''' reference for this instance.
   ''' </summary>
   Public Function ColumnNames() As _DistribuicaoLucroGeradaSocioTransfBco.DistribuicaoLucroGeradaSocioTransfBcoColumnNames
If bn Is Nothing Then 
bn = New _DistribuicaoLucroGeradaSocioTransfBco.DistribuicaoLucroGeradaSocioTransfBcoColumnNames
End If 
Return DirectCast(bn, _DistribuicaoLucroGeradaSocioTransfBco.DistribuicaoLucroGeradaSocioTransfBcoColumnNames)
End Function

Private bn As _DistribuicaoLucroGeradaSocioTransfBco.DistribuicaoLucroGeradaSocioTransfBcoColumnNames		 

#End Region

End Class
