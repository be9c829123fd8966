' Holds five values of one record behind overridable properties: an Integer, two strings, a
' DateTime and a Byte. The five-argument constructor assigns them through the properties, and the
' empty constructor leaves them at 0, Nothing and DateTime.MinValue. ColumnNames returns a
' column-names object created once per instance on demand.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual builds the COM dual interface from the public members in declaration order.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OcorrenciaRestricaoInfo
    Inherits Info
    Private _Num_ocr As Integer
    Private _Descr_ocr As String
    Private _RecDesp_ocr As String
    Private _DataCad_ocr As DateTime
    ''' <summary>
    ''' A Byte field, limited to 0 through 255 and 0 by default.
    ''' </summary>
    Private _AtInat_ocr As Byte


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Values go through the overridable setters, so derived overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal Num_ocr As Integer, ByVal Descr_ocr As String, ByVal RecDesp_ocr As String, ByVal DataCad_ocr As DateTime, ByVal AtInat_ocr As Byte)
        Me.Num_ocr = Num_ocr
        Me.Descr_ocr = Descr_ocr
        Me.RecDesp_ocr = RecDesp_ocr
        Me.DataCad_ocr = DataCad_ocr
        Me.AtInat_ocr = AtInat_ocr
    End Sub


    Public Overridable Property Num_ocr() As Integer
        Get
            Return _Num_ocr
        End Get
        Set(ByVal Value As Integer)
            _Num_ocr = Value
        End Set
    End Property


    Public Overridable Property Descr_ocr() As String
        Get
            Return _Descr_ocr
        End Get
        Set(ByVal Value As String)
            _Descr_ocr = Value
        End Set
    End Property


    Public Overridable Property RecDesp_ocr() As String
        Get
            Return _RecDesp_ocr
        End Get
        Set(ByVal Value As String)
            _RecDesp_ocr = Value
        End Set
    End Property


    Public Overridable Property DataCad_ocr() As DateTime
        Get
            Return _DataCad_ocr
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_ocr = Value
        End Set
    End Property


    Public Overridable Property AtInat_ocr() As Byte
        Get
            Return _AtInat_ocr
        End Get
        Set(ByVal Value As Byte)
            _AtInat_ocr = Value
        End Set
    End Property

    ''' <summary>
    ''' Built only while _columnNames is Nothing, then returned as the same object on every later
    ''' call.
    ''' </summary>
    Public Function ColumnNames() As _OcorrenciaRestricao.OcorrenciaRestricaoColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _OcorrenciaRestricao.OcorrenciaRestricaoColumnNames
        End If
        Return _columnNames
    End Function
    Private _columnNames As _OcorrenciaRestricao.OcorrenciaRestricaoColumnNames
End Class
