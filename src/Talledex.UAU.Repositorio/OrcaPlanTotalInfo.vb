' Holds five values in an Info-derived object: three Int32 numbers, an Int16 number and a text
' code. It is filled through the five-argument constructor or the Overridable properties over
' Protected fields. No field is Nullable, so no getter throws. ColumnNames lazily builds one
' column-name object per instance.
#Region "Imports"
Imports Talledex.UAU.DAL
#End Region

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OrcaPlanTotalInfo : Inherits Info

#Region "PROPERTIES"

    ''' <summary>
    ''' Protected, so derived classes can use the fields directly instead of the properties.
    ''' </summary>
    Protected _Num_opt As Int32
    Protected _NumOp_opt As Int32
    ''' <summary>
    ''' Int16, so only -32768 to 32767 fit. A caller passing a larger Integer fails at the
    ''' conversion before the setter runs.
    ''' </summary>
    Protected _Empresa_opt As Int16
    Protected _Obra_opt As String
    Protected _IdPlt_opt As Int32

    Public Overridable Property Num_opt() As Int32
        Get
            Return _Num_opt
        End Get
        Set(ByVal value As Int32)
            _Num_opt = value
        End Set
    End Property

    Public Overridable Property NumOp_opt() As Int32
        Get
            Return _NumOp_opt
        End Get
        Set(ByVal value As Int32)
            _NumOp_opt = value
        End Set
    End Property

    Public Overridable Property Empresa_opt() As Int16
        Get
            Return _Empresa_opt
        End Get
        Set(ByVal value As Int16)
            _Empresa_opt = value
        End Set
    End Property

    Public Overridable Property Obra_opt() As String
        Get
            Return _Obra_opt
        End Get
        Set(ByVal value As String)
            _Obra_opt = value
        End Set
    End Property

    Public Overridable Property IdPlt_opt() As Int32
        Get
            Return _IdPlt_opt
        End Get
        Set(ByVal value As Int32)
            _IdPlt_opt = value
        End Set
    End Property 
    Private _ColumnNames As _OrcaPlanTotal.OrcaPlanTotalColumnNames

    ''' <summary>
    ''' The first call stores a new column-name object in _ColumnNames, and every later call returns
    ''' it.
    ''' </summary>
    Public Function ColumnNames() As _OrcaPlanTotal.OrcaPlanTotalColumnNames

      If (_ColumnNames Is Nothing) Then
         _ColumnNames = New _OrcaPlanTotal.OrcaPlanTotalColumnNames
      End If

      Return _ColumnNames
   End Function
#End Region

#Region "Construtores"

   ''' <summary>
   ''' Numbers start at 0 and Obra_opt at Nothing.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Passes each argument through its property, so derived overrides of the setters apply.
   ''' </summary>
   Public Sub New( _
            ByVal Num_opt As Int32, _
            ByVal NumOp_opt As Int32, _
            ByVal Empresa_opt As Int16, _
            ByVal Obra_opt As String, _
            ByVal IdPlt_opt As Int32 _
            )
      Me.Num_opt = Num_opt
      Me.NumOp_opt = NumOp_opt
      Me.Empresa_opt = Empresa_opt
      Me.Obra_opt = Obra_opt
      Me.IdPlt_opt = IdPlt_opt
   End Sub
#End Region

End Class
