' Holds one record as eleven typed values, filled either through the full constructor or by
' setting properties one at a time after the parameterless constructor. Every property reads and
' writes its private backing field directly, with no validation or conversion, so whatever is
' assigned comes back unchanged. ColumnNames hands out a companion ProcVincColumnNames object,
' which is created on the first request and then kept for the life of this instance.
Imports System
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ProcVinc

''' <summary>
''' AutoDual makes the runtime generate a dual COM class interface from the public members, so COM
''' clients can bind to these properties by name or through the vtable. Adding, removing or
''' reordering public members changes that generated interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
   Public Class ProcVincInfo
       Inherits Info

       ''' <summary>
       ''' Until assigned, the backing fields keep the CLR defaults: 0 for the numbers, Nothing for
       ''' the strings and DateTime.MinValue for _PLMes_PrVinc. These are the values a caller reads
       ''' after the parameterless constructor.
       ''' </summary>
       Private _Empresa_PrVinc As Int16
       Private _Obra_PrVinc As String
       Private _NumProc_PrVinc As Int32
       Private _InsumoProc_PrVinc As String
       Private _Item_PrVinc As String
       Private _Prod_PrVinc As Int32
       Private _Contrato_PrVinc As Int32
       Private _Comp_PrVinc As String
       Private _InsumoPL_PrVinc As String
       Private _PLMes_PrVinc As Date
       Private _NumProcVinc_PrVinc As Int32

       ''' <summary>
       ''' Leaves every field at its default so the object can be filled property by property.
       ''' </summary>
       Public Sub New()
       End Sub

       Public Sub New(Empresa_PrVinc As Int16, Obra_PrVinc As String, NumProc_PrVinc As Int32, InsumoProc_PrVinc As String, Item_PrVinc As String, Prod_PrVinc As Int32, Contrato_PrVinc As Int32, Comp_PrVinc As String, InsumoPL_PrVinc As String, PLMes_PrVinc As Date, NumProcVinc_PrVinc As Int32)
           ' Assigns through the Overridable properties rather than the fields, so a subclass that
           ' overrides a setter has its override run during this constructor. That happens before
           ' the subclass's own field initializers and constructor body have run.
           Me.Empresa_PrVinc = Empresa_PrVinc
           Me.Obra_PrVinc = Obra_PrVinc
           Me.NumProc_PrVinc = NumProc_PrVinc
           Me.InsumoProc_PrVinc = InsumoProc_PrVinc
           Me.Item_PrVinc = Item_PrVinc
           Me.Prod_PrVinc = Prod_PrVinc
           Me.Contrato_PrVinc = Contrato_PrVinc
           Me.Comp_PrVinc = Comp_PrVinc
           Me.InsumoPL_PrVinc = InsumoPL_PrVinc
           Me.PLMes_PrVinc = PLMes_PrVinc
           Me.NumProcVinc_PrVinc = NumProcVinc_PrVinc
       End Sub

       Public Overridable Property Empresa_PrVinc As Int16
           Get
               Return _Empresa_PrVinc
           End Get
           Set(value As Int16)
               _Empresa_PrVinc = value
           End Set
       End Property

       Public Overridable Property Obra_PrVinc As String
           Get
               Return _Obra_PrVinc
           End Get
           Set(value As String)
               _Obra_PrVinc = value
           End Set
       End Property

       Public Overridable Property NumProc_PrVinc As Int32
           Get
               Return _NumProc_PrVinc
           End Get
           Set(value As Int32)
               _NumProc_PrVinc = value
           End Set
       End Property

       Public Overridable Property InsumoProc_PrVinc As String
           Get
               Return _InsumoProc_PrVinc
           End Get
           Set(value As String)
               _InsumoProc_PrVinc = value
           End Set
       End Property

       Public Overridable Property Item_PrVinc As String
           Get
               Return _Item_PrVinc
           End Get
           Set(value As String)
               _Item_PrVinc = value
           End Set
       End Property

       Public Overridable Property Prod_PrVinc As Int32
           Get
               Return _Prod_PrVinc
           End Get
           Set(value As Int32)
               _Prod_PrVinc = value
           End Set
       End Property

       Public Overridable Property Contrato_PrVinc As Int32
           Get
               Return _Contrato_PrVinc
           End Get
           Set(value As Int32)
               _Contrato_PrVinc = value
           End Set
       End Property

       Public Overridable Property Comp_PrVinc As String
           Get
               Return _Comp_PrVinc
           End Get
           Set(value As String)
               _Comp_PrVinc = value
           End Set
       End Property

       Public Overridable Property InsumoPL_PrVinc As String
           Get
               Return _InsumoPL_PrVinc
           End Get
           Set(value As String)
               _InsumoPL_PrVinc = value
           End Set
       End Property

       Public Overridable Property PLMes_PrVinc As Date
           Get
               Return _PLMes_PrVinc
           End Get
           Set(value As Date)
               _PLMes_PrVinc = value
           End Set
       End Property

       Public Overridable Property NumProcVinc_PrVinc As Int32
           Get
               Return _NumProcVinc_PrVinc
           End Get
           Set(value As Int32)
               _NumProcVinc_PrVinc = value
           End Set
       End Property

       Private _columnNames As ProcVincColumnNames

       ''' <summary>
       ''' Creates the ProcVincColumnNames instance on the first call and caches it in _columnNames,
       ''' so every later call on the same object returns that same instance rather than a new one.
       ''' </summary>
       Public Function ColumnNames() As ProcVincColumnNames
           If _columnNames Is Nothing Then
               _columnNames = New ProcVincColumnNames
           End If
           Return _columnNames
       End Function

   End Class
