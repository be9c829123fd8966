''' <summary>
''' Holds a pair of string values, a code and its description, on a COM-visible Info subclass. The
''' AutoDual attribute makes the runtime generate a dual interface, so COM clients can bind early or
''' late. Callers fill the object through either constructor or the setters, and ColumnNames returns
''' one cached column-names object per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CodIRRFInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Cod_IRRF As String

    Private _Descricao_IRRF As String

    Private _ColumnNames As Talledex.UAU.Repositorio._CodIRRF.CodIRRFColumnNames
    Sub New()

    End Sub
    ''' <summary>
    ''' Assigns through the properties rather than the fields, so a subclass that overrides either
    ''' setter also runs during construction.
    ''' </summary>
    Sub New(ByVal Cod_IRRF As String, ByVal Descricao_IRRF As String)
        Me.Cod_IRRF = Cod_IRRF
        Me.Descricao_IRRF = Descricao_IRRF
    End Sub

    Public Overridable Property Cod_IRRF As String
        Get
            Return Me._Cod_IRRF
        End Get
        Set(ByVal Value As String)
            Me._Cod_IRRF = Value
        End Set
    End Property

    Public Overridable Property Descricao_IRRF As String
        Get
            Return Me._Descricao_IRRF
        End Get
        Set(ByVal Value As String)
            Me._Descricao_IRRF = Value
        End Set
    End Property

    Public Function ColumnNames() As Talledex.UAU.Repositorio._CodIRRF.CodIRRFColumnNames
        If (Me._ColumnNames Is Nothing) Then
            Me._ColumnNames = New Talledex.UAU.Repositorio._CodIRRF.CodIRRFColumnNames
        End If
        Return Me._ColumnNames
    End Function


End Class
