' Holds six values, four Int32 numbers and two Byte values, in an Info-derived object. It is
' filled by the six-argument constructor or the Overridable properties. Unlike the Private fields
' of similar classes, these fields are Protected, so derived classes can use them directly.
' ColumnNames lazily creates and caches one column-name object per instance.
#Region "Imports"
Imports Talledex.UAU.DAL
#End Region

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OrcaPlanInfo : Inherits Info

#Region "PROPERTIES"

    ''' <summary>
    ''' Protected, so a derived class can read or write these fields directly, bypassing the
    ''' properties and any override of them.
    ''' </summary>
    Protected _Num_op As Int32
    Protected _Prod_op As Int32
    Protected _Contrato_op As Int32
    Protected _NumPla_op As Int32
    Protected _Sincronizado_op As Byte
    Protected _VinculadoPlan_op As Byte

    Public Overridable Property Num_op() As Int32
        Get
            Return _Num_op
        End Get
        Set(ByVal value As Int32)
            _Num_op = value
        End Set
    End Property

    Public Overridable Property Prod_op() As Int32
        Get
            Return _Prod_op
        End Get
        Set(ByVal value As Int32)
            _Prod_op = value
        End Set
    End Property

    Public Overridable Property Contrato_op() As Int32
        Get
            Return _Contrato_op
        End Get
        Set(ByVal value As Int32)
            _Contrato_op = value
        End Set
    End Property

    Public Overridable Property NumPla_op() As Int32
        Get
            Return _NumPla_op
        End Get
        Set(ByVal value As Int32)
            _NumPla_op = value
        End Set
    End Property

    ''' <summary>
    ''' Byte, so this and VinculadoPlan_op hold 0 to 255. Nothing here limits them further.
    ''' </summary>
    Public Overridable Property Sincronizado_op() As Byte
        Get
            Return _Sincronizado_op
        End Get
        Set(ByVal value As Byte)
            _Sincronizado_op = value
        End Set
    End Property

    Public Overridable Property VinculadoPlan_op() As Byte
        Get
            Return _VinculadoPlan_op
        End Get
        Set(ByVal value As Byte)
            _VinculadoPlan_op = value
        End Set
    End Property 
    Private _ColumnNames As _OrcaPlan.OrcaPlanColumnNames

    ''' <summary>
    ''' Builds the column-name object once per instance and returns the same one afterwards.
    ''' </summary>
    Public Function ColumnNames() As _OrcaPlan.OrcaPlanColumnNames

      If (_ColumnNames Is Nothing) Then
         _ColumnNames = New _OrcaPlan.OrcaPlanColumnNames
      End If

      Return _ColumnNames
   End Function
#End Region

#Region "Construtores"

   ''' <summary>
   ''' All four numbers and both Bytes start at 0.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Goes through the properties, so overridden setters in a derived class run for each argument.
   ''' </summary>
   Public Sub New( _
            ByVal Num_op As Int32, _
            ByVal Prod_op As Int32, _
            ByVal Contrato_op As Int32, _
            ByVal NumPla_op As Int32, _
            ByVal Sincronizado_op As Byte, _
            ByVal VinculadoPlan_op As Byte _
            )
      Me.Num_op = Num_op
      Me.Prod_op = Prod_op
      Me.Contrato_op = Contrato_op
      Me.NumPla_op = NumPla_op
      Me.Sincronizado_op = Sincronizado_op
      Me.VinculadoPlan_op = VinculadoPlan_op
   End Sub
#End Region

End Class
