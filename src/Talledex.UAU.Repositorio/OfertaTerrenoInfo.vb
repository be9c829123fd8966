' Holds one fourteen-value record in an Info-derived object: a text code, an Int16 number, an
' Int32 code, two Double amounts, several texts, three Byte values and creation and change
' user/date pairs. Values enter through the fourteen-argument constructor or the properties, which
' store them unchecked. Only _DataAlt_Of is Nullable, so DataAlt_Of is the one getter that can
' throw on an instance whose fields were left at their defaults. ColumnNames caches one
' column-name object per instance.
#Region "Imports"
Imports Talledex.UAU.DAL
#End Region

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OfertaTerrenoInfo : Inherits Info

#Region "PROPERTIES"

    Private _CodTerr_Of As String
    ''' <summary>
    ''' Int16, so the property accepts only -32768 to 32767. A wider value from a caller fails on
    ''' conversion before it reaches the setter.
    ''' </summary>
    Private _Num_Of As Int16
    Private _CodOfertante_Of As Int32
    Private _ValorMetro_Of As Double
    Private _Proposta_Of As String
    Private _Observacao_Of As String
    ''' <summary>
    ''' Byte values such as this one and the two below hold 0 to 255. No narrower range is enforced
    ''' here.
    ''' </summary>
    Private _Aprovado_Of As Byte
    Private _UsrCad_Of As String
    Private _DataCad_Of As DateTime
    Private _UsrAlt_Of As String
    ''' <summary>
    ''' Nullable, so the change date can be absent, while the property itself exposes a plain
    ''' DateTime.
    ''' </summary>
    Private _DataAlt_Of As Nullable(Of DateTime)
    Private _Anexos_Of As Byte
    Private _TipoProposta_Of As Byte
    Private _ValorProposta_Of As Double

    Public Overridable Property CodTerr_Of() As String
        Get
            Return _CodTerr_Of
        End Get
        Set(ByVal value As String)
            _CodTerr_Of = value
        End Set
    End Property

    Public Overridable Property Num_Of() As Int16
        Get
            Return _Num_Of
        End Get
        Set(ByVal value As Int16)
            _Num_Of = value
        End Set
    End Property

    Public Overridable Property CodOfertante_Of() As Int32
        Get
            Return _CodOfertante_Of
        End Get
        Set(ByVal value As Int32)
            _CodOfertante_Of = value
        End Set
    End Property

    Public Overridable Property ValorMetro_Of() As Double
        Get
            Return _ValorMetro_Of
        End Get
        Set(ByVal value As Double)
            _ValorMetro_Of = value
        End Set
    End Property

    Public Overridable Property Proposta_Of() As String
        Get
            Return _Proposta_Of
        End Get
        Set(ByVal value As String)
            _Proposta_Of = value
        End Set
    End Property

    Public Overridable Property Observacao_Of() As String
        Get
            Return _Observacao_Of
        End Get
        Set(ByVal value As String)
            _Observacao_Of = value
        End Set
    End Property

    Public Overridable Property Aprovado_Of() As Byte
        Get
            Return _Aprovado_Of
        End Get
        Set(ByVal value As Byte)
            _Aprovado_Of = value
        End Set
    End Property

    Public Overridable Property UsrCad_Of() As String
        Get
            Return _UsrCad_Of
        End Get
        Set(ByVal value As String)
            _UsrCad_Of = value
        End Set
    End Property

    Public Overridable Property DataCad_Of() As DateTime
        Get
            Return _DataCad_Of
        End Get
        Set(ByVal value As DateTime)
            _DataCad_Of = value
        End Set
    End Property

    Public Overridable Property UsrAlt_Of() As String
        Get
            Return _UsrAlt_Of
        End Get
        Set(ByVal value As String)
            _UsrAlt_Of = value
        End Set
    End Property

    Public Overridable Property DataAlt_Of() As DateTime
        Get
            ' Value throws InvalidOperationException when no change date was ever assigned, for
            ' example after the empty constructor.
            Return _DataAlt_Of.Value()
        End Get
        Set(ByVal value As DateTime)
            _DataAlt_Of = value
        End Set
    End Property

    Public Overridable Property Anexos_Of() As Byte
        Get
            Return _Anexos_Of
        End Get
        Set(ByVal value As Byte)
            _Anexos_Of = value
        End Set
    End Property

    Public Overridable Property TipoProposta_Of() As Byte
        Get
            Return _TipoProposta_Of
        End Get
        Set(ByVal value As Byte)
            _TipoProposta_Of = value
        End Set
    End Property

    Public Overridable Property ValorProposta_Of() As Double
        Get
            Return _ValorProposta_Of
        End Get
        Set(ByVal value As Double)
            _ValorProposta_Of = value
        End Set
    End Property 
    Private _ColumnNames As _OfertaTerreno.OfertaTerrenoColumnNames

    ''' <summary>
    ''' First call creates the column-name object. Later calls return that same cached object.
    ''' </summary>
    Public Function ColumnNames() As _OfertaTerreno.OfertaTerrenoColumnNames

      If (_ColumnNames Is Nothing) Then
         _ColumnNames = New _OfertaTerreno.OfertaTerrenoColumnNames
      End If

      Return _ColumnNames
   End Function
#End Region

#Region "Construtores"

   ''' <summary>
   ''' Fields keep their defaults: numbers and Bytes 0, Doubles 0.0, strings Nothing, DataCad_Of
   ''' DateTime.MinValue and _DataAlt_Of empty.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' DataAlt_Of is a required DateTime here, so an instance built this way always has _DataAlt_Of
   ''' filled. Passing DateTime.MinValue stores that value rather than leaving the field empty.
   ''' </summary>
   Public Sub New( _
            ByVal CodTerr_Of As String, _
            ByVal Num_Of As Int16, _
            ByVal CodOfertante_Of As Int32, _
            ByVal ValorMetro_Of As Double, _
            ByVal Proposta_Of As String, _
            ByVal Observacao_Of As String, _
            ByVal Aprovado_Of As Byte, _
            ByVal UsrCad_Of As String, _
            ByVal DataCad_Of As DateTime, _
            ByVal UsrAlt_Of As String, _
            ByVal DataAlt_Of As DateTime, _
            ByVal Anexos_Of As Byte, _
            ByVal TipoProposta_Of As Byte, _
            ByVal ValorProposta_Of As Double _
            )
      Me.CodTerr_Of = CodTerr_Of
      Me.Num_Of = Num_Of
      Me.CodOfertante_Of = CodOfertante_Of
      Me.ValorMetro_Of = ValorMetro_Of
      Me.Proposta_Of = Proposta_Of
      Me.Observacao_Of = Observacao_Of
      Me.Aprovado_Of = Aprovado_Of
      Me.UsrCad_Of = UsrCad_Of
      Me.DataCad_Of = DataCad_Of
      Me.UsrAlt_Of = UsrAlt_Of
      Me.DataAlt_Of = DataAlt_Of
      Me.Anexos_Of = Anexos_Of
      Me.TipoProposta_Of = TipoProposta_Of
      Me.ValorProposta_Of = ValorProposta_Of
   End Sub
#End Region

End Class
