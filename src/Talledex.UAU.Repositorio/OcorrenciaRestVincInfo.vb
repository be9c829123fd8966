' Holds one record of four values as a plain object derived from Info: two Int32 numbers, a
' registration DateTime and a user string. Callers fill it either through the four-argument
' constructor or property by property. Each property reads and writes its own private field with
' no checks, and ColumnNames hands out one column-name object per instance, built on first use.
#Region "Imports"
Imports Talledex.UAU.DAL
#End Region

''' <summary>
''' AutoDual exposes a dual class interface to COM clients, built from the public members, so
''' adding, removing or reordering members changes the layout that early-bound COM callers rely on.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OcorrenciaRestVincInfo : Inherits Info

#Region "PROPERTIES"

    Private _NumOco_orv As Int32
    Private _NumOcr_orv As Int32
    Private _DataCad_orv As DateTime
    Private _UsrCad_orv As String

    Public Overridable Property NumOco_orv() As Int32
        Get
            Return _NumOco_orv
        End Get
        Set(ByVal value As Int32)
            _NumOco_orv = value
        End Set
    End Property

    Public Overridable Property NumOcr_orv() As Int32
        Get
            Return _NumOcr_orv
        End Get
        Set(ByVal value As Int32)
            _NumOcr_orv = value
        End Set
    End Property

    Public Overridable Property DataCad_orv() As DateTime
        Get
            Return _DataCad_orv
        End Get
        Set(ByVal value As DateTime)
            _DataCad_orv = value
        End Set
    End Property

    Public Overridable Property UsrCad_orv() As String
        Get
            Return _UsrCad_orv
        End Get
        Set(ByVal value As String)
            _UsrCad_orv = value
        End Set
    End Property 
    Private _ColumnNames As _OcorrenciaRestVinc.OcorrenciaRestVincColumnNames

    ''' <summary>
    ''' The first call creates the column-name object and keeps it in _ColumnNames. Every later call
    ''' on the same instance returns that same object.
    ''' </summary>
    Public Function ColumnNames() As _OcorrenciaRestVinc.OcorrenciaRestVincColumnNames

      If (_ColumnNames Is Nothing) Then
         _ColumnNames = New _OcorrenciaRestVinc.OcorrenciaRestVincColumnNames
      End If

      Return _ColumnNames
   End Function
#End Region

#Region "Construtores"

   ''' <summary>
   ''' Leaves every field at its type default: both numbers 0, DataCad_orv DateTime.MinValue and
   ''' UsrCad_orv Nothing.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Assigns through the Overridable properties, not the fields, so a derived class that overrides
   ''' a setter also sees these values.
   ''' </summary>
   Public Sub New( _
            ByVal NumOco_orv As Int32, _
            ByVal NumOcr_orv As Int32, _
            ByVal DataCad_orv As DateTime, _
            ByVal UsrCad_orv As String _
            )
      Me.NumOco_orv = NumOco_orv
      Me.NumOcr_orv = NumOcr_orv
      Me.DataCad_orv = DataCad_orv
      Me.UsrCad_orv = UsrCad_orv
   End Sub
#End Region

End Class
