' Pairs an Int32 number with a description string in an Info-derived object. It is filled by the
' two-argument constructor or the properties, and ColumnNames lazily creates one column-name
' object per instance.
#Region "Imports"
Imports Talledex.UAU.DAL
#End Region

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OcorrenciasObraInfo : Inherits Info

#Region "PROPERTIES"

    Private _Num_ocob As Int32
    Private _Descricao_ocob As String

    Public Overridable Property Num_ocob() As Int32
        Get
            Return _Num_ocob
        End Get
        Set(ByVal value As Int32)
            _Num_ocob = value
        End Set
    End Property

    Public Overridable Property Descricao_ocob() As String
        Get
            Return _Descricao_ocob
        End Get
        Set(ByVal value As String)
            _Descricao_ocob = value
        End Set
    End Property 
    Private _ColumnNames As _OcorrenciasObra.OcorrenciasObraColumnNames

    ''' <summary>
    ''' Builds the column-name object on the first call and returns that same object afterwards.
    ''' </summary>
    Public Function ColumnNames() As _OcorrenciasObra.OcorrenciasObraColumnNames

      If (_ColumnNames Is Nothing) Then
         _ColumnNames = New _OcorrenciasObra.OcorrenciasObraColumnNames
      End If

      Return _ColumnNames
   End Function
#End Region

#Region "Construtores"

   Public Sub New()
   End Sub

   Public Sub New( _
            ByVal Num_ocob As Int32, _
            ByVal Descricao_ocob As String _
            )
      Me.Num_ocob = Num_ocob
      Me.Descricao_ocob = Descricao_ocob
   End Sub
#End Region

End Class
