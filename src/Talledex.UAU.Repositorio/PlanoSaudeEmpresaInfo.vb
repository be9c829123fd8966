' Holds seven values as a data object deriving from Talledex.UAU.DAL.Info, each property passing
' straight through to its field. DataTermino_PlsEmp is the one value on a Nullable field and the
' only one that throws when read unset; IsDataTermino_PlsEmpNull lets a caller test it first and
' returns True after the parameterless constructor until the property is assigned. The
' seven-argument constructor always assigns it, so on objects built that way the test returns
' False.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoSaudeEmpresaInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Properties"
    Private _Codpls_PlsEmp As Int32
    Public Overridable Property Codpls_PlsEmp As Int32
        Get
            Return _Codpls_PlsEmp
        End Get
        Set(ByVal Value As Int32)
            _Codpls_PlsEmp = Value
        End Set
    End Property

    Private _NumSeq_PlsEmp As Int32
    Public Overridable Property NumSeq_PlsEmp As Int32
        Get
            Return _NumSeq_PlsEmp
        End Get
        Set(ByVal Value As Int32)
            _NumSeq_PlsEmp = Value
        End Set
    End Property

    Private _CodEmp_PlsEmp As Int16
    Public Overridable Property CodEmp_PlsEmp As Int16
        Get
            Return _CodEmp_PlsEmp
        End Get
        Set(ByVal Value As Int16)
            _CodEmp_PlsEmp = Value
        End Set
    End Property

    Private _DataInicio_PlsEmp As DateTime
    Public Overridable Property DataInicio_PlsEmp As DateTime
        Get
            Return _DataInicio_PlsEmp
        End Get
        Set(ByVal Value As DateTime)
            _DataInicio_PlsEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Once a DateTime has been assigned, no member resets this field to empty, so
    ''' IsDataTermino_PlsEmpNull can change only from True to False.
    ''' </summary>
    Private _DataTermino_PlsEmp As Nullable(Of DateTime)
    Public Overridable Property DataTermino_PlsEmp As DateTime
        Get
            ' Reading this while IsDataTermino_PlsEmpNull returns True throws
            ' InvalidOperationException from Nullable.Value.
            Return _DataTermino_PlsEmp.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataTermino_PlsEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' True while DataTermino_PlsEmp holds no value, so reading it would throw.
    ''' </summary>
    Public Function IsDataTermino_PlsEmpNull() As Boolean
        ' Reads the field itself rather than the property, so this check never throws.
        Return Not _DataTermino_PlsEmp.HasValue
    End Function

    Private _UsrAlt_PlsEmp As String
    Public Overridable Property UsrAlt_PlsEmp As String
        Get
            Return _UsrAlt_PlsEmp
        End Get
        Set(ByVal Value As String)
            _UsrAlt_PlsEmp = Value
        End Set
    End Property

    Private _DataAlt_PlsEmp As DateTime
    Public Overridable Property DataAlt_PlsEmp As DateTime
        Get
            Return _DataAlt_PlsEmp
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_PlsEmp = Value
        End Set
    End Property

#Region "ColumnNames"
    Public Function ColumnNames() As _PlanoSaudeEmpresa.PlanoSaudeEmpresaColumnNames
        ' The column-names object is made the first time this instance is asked and reused from
        ' then on.
        Static cols As _PlanoSaudeEmpresa.PlanoSaudeEmpresaColumnNames
        If cols Is Nothing Then
            cols = New _PlanoSaudeEmpresa.PlanoSaudeEmpresaColumnNames
        End If
        Return cols
    End Function
#End Region

#End Region

#Region "Constructors"

    Public Sub New()

    End Sub

    Public Sub New(ByVal Codpls_PlsEmp As Int32, ByVal NumSeq_PlsEmp As Int32, ByVal CodEmp_PlsEmp As Int16, ByVal DataInicio_PlsEmp As DateTime, ByVal DataTermino_PlsEmp As DateTime, ByVal UsrAlt_PlsEmp As String, ByVal DataAlt_PlsEmp As DateTime)
        ' DataInicio_PlsEmp, DataTermino_PlsEmp and DataAlt_PlsEmp are adjacent-type DateTime
        ' arguments, and passing any date for DataTermino_PlsEmp marks it as set, so this
        ' constructor cannot build an object whose end date is empty.
        Me.Codpls_PlsEmp = Codpls_PlsEmp
        Me.NumSeq_PlsEmp = NumSeq_PlsEmp
        Me.CodEmp_PlsEmp = CodEmp_PlsEmp
        Me.DataInicio_PlsEmp = DataInicio_PlsEmp
        Me.DataTermino_PlsEmp = DataTermino_PlsEmp
        Me.UsrAlt_PlsEmp = UsrAlt_PlsEmp
        Me.DataAlt_PlsEmp = DataAlt_PlsEmp
    End Sub

#End Region

End Class
