' Holds nine values of one record behind overridable properties: a Short, a Long, an Integer, a
' Byte, a DateTime and four strings. They are filled either by the nine-argument constructor,
' which assigns through the properties, or one at a time after the empty constructor, which leaves
' numbers at 0, the date at DateTime.MinValue and strings as Nothing. The backing fields are
' Protected, so subclasses can touch them directly. ColumnNames gives each instance one lazily
' created column-names object.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM derive a dual interface from the public members in declaration order;
''' changing the member list or its order breaks early-bound COM callers built against the old
''' layout.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OcorrenciaEventoInfo
    Inherits Info
    ''' <summary>
    ''' Protected fields: a derived class writing them directly bypasses whatever its overridden
    ''' setters do.
    ''' </summary>
    Protected _CodEmp_ocEvt As Short
    ''' <summary>
    ''' Long is a 64-bit value, while _NumOcorrencia_ocEvt below is a 32-bit Integer.
    ''' </summary>
    Protected _CodEvento_ocEvt As Long
    Protected _NumOcorrencia_ocEvt As Integer
    Protected _CodOcorrencia_ocEvt As String
    Protected _Descicao_ocEvt As String
    ''' <summary>
    ''' Byte limits this to 0 through 255.
    ''' </summary>
    Protected _TipoOcorrencia_ocEvt As Byte
    Protected _Localizacao_ocEvt As String
    Protected _DtAlteracao_ocEvt As DateTime
    Protected _UsrAlt_ocEvt As String


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Four string arguments share this positional list with the numbers, so arguments given out of
    ''' order can still compile and land in the wrong property; each value goes through its
    ''' overridable setter.
    ''' </summary>
    Public Sub New(ByVal CodEmp_ocEvt As Short, ByVal CodEvento_ocEvt As Long, ByVal NumOcorrencia_ocEvt As Integer, ByVal CodOcorrencia_ocEvt As String, ByVal Descicao_ocEvt As String, ByVal TipoOcorrencia_ocEvt As Byte, ByVal Localizacao_ocEvt As String, ByVal DtAlteracao_ocEvt As DateTime, ByVal UsrAlt_ocEvt As String)
        Me.CodEmp_ocEvt = CodEmp_ocEvt
        Me.CodEvento_ocEvt = CodEvento_ocEvt
        Me.NumOcorrencia_ocEvt = NumOcorrencia_ocEvt
        Me.CodOcorrencia_ocEvt = CodOcorrencia_ocEvt
        Me.Descicao_ocEvt = Descicao_ocEvt
        Me.TipoOcorrencia_ocEvt = TipoOcorrencia_ocEvt
        Me.Localizacao_ocEvt = Localizacao_ocEvt
        Me.DtAlteracao_ocEvt = DtAlteracao_ocEvt
        Me.UsrAlt_ocEvt = UsrAlt_ocEvt
    End Sub


    Public Overridable Property CodEmp_ocEvt() As Short
        Get
            Return _CodEmp_ocEvt
        End Get
        Set(ByVal Value As Short)
            _CodEmp_ocEvt = Value
        End Set
    End Property


    Public Overridable Property CodEvento_ocEvt() As Long
        Get
            Return _CodEvento_ocEvt
        End Get
        Set(ByVal Value As Long)
            _CodEvento_ocEvt = Value
        End Set
    End Property


    Public Overridable Property NumOcorrencia_ocEvt() As Integer
        Get
            Return _NumOcorrencia_ocEvt
        End Get
        Set(ByVal Value As Integer)
            _NumOcorrencia_ocEvt = Value
        End Set
    End Property


    Public Overridable Property CodOcorrencia_ocEvt() As String
        Get
            Return _CodOcorrencia_ocEvt
        End Get
        Set(ByVal Value As String)
            _CodOcorrencia_ocEvt = Value
        End Set
    End Property


    Public Overridable Property Descicao_ocEvt() As String
        Get
            Return _Descicao_ocEvt
        End Get
        Set(ByVal Value As String)
            _Descicao_ocEvt = Value
        End Set
    End Property


    Public Overridable Property TipoOcorrencia_ocEvt() As Byte
        Get
            Return _TipoOcorrencia_ocEvt
        End Get
        Set(ByVal Value As Byte)
            _TipoOcorrencia_ocEvt = Value
        End Set
    End Property


    Public Overridable Property Localizacao_ocEvt() As String
        Get
            Return _Localizacao_ocEvt
        End Get
        Set(ByVal Value As String)
            _Localizacao_ocEvt = Value
        End Set
    End Property


    Public Overridable Property DtAlteracao_ocEvt() As DateTime
        Get
            Return _DtAlteracao_ocEvt
        End Get
        Set(ByVal Value As DateTime)
            _DtAlteracao_ocEvt = Value
        End Set
    End Property


    Public Overridable Property UsrAlt_ocEvt() As String
        Get
            Return _UsrAlt_ocEvt
        End Get
        Set(ByVal Value As String)
            _UsrAlt_ocEvt = Value
        End Set
    End Property

    ''' <summary>
    ''' The first call creates the object and stores it; every later call returns that stored
    ''' instance.
    ''' </summary>
    Public Function ColumnNames() As _OcorrenciaEvento.OcorrenciaEventoColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _OcorrenciaEvento.OcorrenciaEventoColumnNames
        End If
        Return _columnNames
    End Function
    Private _columnNames As _OcorrenciaEvento.OcorrenciaEventoColumnNames
End Class
