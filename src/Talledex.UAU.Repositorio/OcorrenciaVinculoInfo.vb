' Carries one record of nine values in an Info-derived object, filled by the nine-argument
' constructor or by the properties. Two of its fields, _NumVtwf_ocv and _Empresa_ocv, are
' Nullable, but their properties expose plain Int32 and Int16. Reading either property therefore
' requires that it was assigned first. ColumnNames builds one column-name object per instance on
' first call and reuses it.
#Region "Imports"
Imports Talledex.UAU.DAL
#End Region

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OcorrenciaVinculoInfo : Inherits Info

#Region "PROPERTIES"

    Private _Num_ocv As Int32
    Private _NumDoc_ocv As String
    Private _Obs_ocv As String
    Private _UsrCad_ocv As String
    Private _DataCad_ocv As DateTime
    Private _Status_ocv As Byte
    ''' <summary>
    ''' Nullable, so the field starts with no value. Since the setter takes a plain Int32, code
    ''' going through the property can fill this field but never empty it again.
    ''' </summary>
    Private _NumVtwf_ocv As Nullable(Of Int32)
    Private _NumOco_ocv As Int32
    ''' <summary>
    ''' Same pattern as _NumVtwf_ocv: empty until the Int16 setter or the constructor assigns it.
    ''' </summary>
    Private _Empresa_ocv As Nullable(Of Int16)

    Public Overridable Property Num_ocv() As Int32
        Get
            Return _Num_ocv
        End Get
        Set(ByVal value As Int32)
            _Num_ocv = value
        End Set
    End Property

    Public Overridable Property NumDoc_ocv() As String
        Get
            Return _NumDoc_ocv
        End Get
        Set(ByVal value As String)
            _NumDoc_ocv = value
        End Set
    End Property

    Public Overridable Property Obs_ocv() As String
        Get
            Return _Obs_ocv
        End Get
        Set(ByVal value As String)
            _Obs_ocv = value
        End Set
    End Property

    Public Overridable Property UsrCad_ocv() As String
        Get
            Return _UsrCad_ocv
        End Get
        Set(ByVal value As String)
            _UsrCad_ocv = value
        End Set
    End Property

    Public Overridable Property DataCad_ocv() As DateTime
        Get
            Return _DataCad_ocv
        End Get
        Set(ByVal value As DateTime)
            _DataCad_ocv = value
        End Set
    End Property

    Public Overridable Property Status_ocv() As Byte
        Get
            Return _Status_ocv
        End Get
        Set(ByVal value As Byte)
            _Status_ocv = value
        End Set
    End Property

    Public Overridable Property NumVtwf_ocv() As Int32
        Get
            ' Value throws InvalidOperationException while _NumVtwf_ocv is empty, as on an
            ' instance made with the empty constructor and never assigned.
            Return _NumVtwf_ocv.Value()
        End Get
        Set(ByVal value As Int32)
            _NumVtwf_ocv = value
        End Set
    End Property

    Public Overridable Property NumOco_ocv() As Int32
        Get
            Return _NumOco_ocv
        End Get
        Set(ByVal value As Int32)
            _NumOco_ocv = value
        End Set
    End Property

    Public Overridable Property Empresa_ocv() As Int16
        Get
            ' Throws InvalidOperationException in the same way when _Empresa_ocv was never set.
            Return _Empresa_ocv.Value()
        End Get
        Set(ByVal value As Int16)
            _Empresa_ocv = value
        End Set
    End Property 
    Private _ColumnNames As _OcorrenciaVinculo.OcorrenciaVinculoColumnNames

    ''' <summary>
    ''' Lazily creates the column-name object and returns the cached one on later calls.
    ''' </summary>
    Public Function ColumnNames() As _OcorrenciaVinculo.OcorrenciaVinculoColumnNames

      If (_ColumnNames Is Nothing) Then
         _ColumnNames = New _OcorrenciaVinculo.OcorrenciaVinculoColumnNames
      End If

      Return _ColumnNames
   End Function
#End Region

#Region "Construtores"

   ''' <summary>
   ''' Numbers become 0, strings Nothing and DataCad_ocv DateTime.MinValue. The two Nullable fields
   ''' stay empty, so NumVtwf_ocv and Empresa_ocv throw until assigned.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' NumVtwf_ocv and Empresa_ocv arrive here as plain values, so an instance built by this
   ''' constructor always has both Nullable fields filled and every getter returns without throwing.
   ''' </summary>
   Public Sub New( _
            ByVal Num_ocv As Int32, _
            ByVal NumDoc_ocv As String, _
            ByVal Obs_ocv As String, _
            ByVal UsrCad_ocv As String, _
            ByVal DataCad_ocv As DateTime, _
            ByVal Status_ocv As Byte, _
            ByVal NumVtwf_ocv As Int32, _
            ByVal NumOco_ocv As Int32, _
            ByVal Empresa_ocv As Int16 _
            )
      Me.Num_ocv = Num_ocv
      Me.NumDoc_ocv = NumDoc_ocv
      Me.Obs_ocv = Obs_ocv
      Me.UsrCad_ocv = UsrCad_ocv
      Me.DataCad_ocv = DataCad_ocv
      Me.Status_ocv = Status_ocv
      Me.NumVtwf_ocv = NumVtwf_ocv
      Me.NumOco_ocv = NumOco_ocv
      Me.Empresa_ocv = Empresa_ocv
   End Sub
#End Region

End Class
