' Holds nine values as a data object deriving from Talledex.UAU.DAL.Info, each stored in and read
' from its own private field with no checks. Anexo_pls and DataTermino_pls are the two kept in
' Nullable fields behind non-nullable properties, so they throw on read until assigned, while the
' rest report 0, Nothing, False or DateTime.MinValue when unset. Unlike PlanoSaudeEmpresaInfo,
' there is no method here to test whether DataTermino_pls is empty before reading it.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoSaudeInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Properties"
    Private _Cod_pls As Int32
    Public Overridable Property Cod_pls As Int32
        Get
            Return _Cod_pls
        End Get
        Set(ByVal Value As Int32)
            _Cod_pls = Value
        End Set
    End Property

    Private _CodPes_pls As Int32
    Public Overridable Property CodPes_pls As Int32
        Get
            Return _CodPes_pls
        End Get
        Set(ByVal Value As Int32)
            _CodPes_pls = Value
        End Set
    End Property

    Private _Descricao_pls As String
    Public Overridable Property Descricao_pls As String
        Get
            Return _Descricao_pls
        End Get
        Set(ByVal Value As String)
            _Descricao_pls = Value
        End Set
    End Property

    Private _DataAlt_pls As DateTime
    Public Overridable Property DataAlt_pls As DateTime
        Get
            Return _DataAlt_pls
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_pls = Value
        End Set
    End Property

    Private _UsrAlt_pls As String
    Public Overridable Property UsrAlt_pls As String
        Get
            Return _UsrAlt_pls
        End Get
        Set(ByVal Value As String)
            _UsrAlt_pls = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte range 0 through 255, plus a no-value state that makes the getter throw until Anexo_pls
    ''' is first set.
    ''' </summary>
    Private _Anexo_pls As Nullable(Of Byte)
    Public Overridable Property Anexo_pls As Byte
        Get
            Return _Anexo_pls.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexo_pls = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain DateTime, so an unset start date reads DateTime.MinValue, while DataTermino_pls below
    ''' throws when unset.
    ''' </summary>
    Private _DataInicio_pls As DateTime
    Public Overridable Property DataInicio_pls As DateTime
        Get
            Return _DataInicio_pls
        End Get
        Set(ByVal Value As DateTime)
            _DataInicio_pls = Value
        End Set
    End Property

    ''' <summary>
    ''' Cannot be cleared once set; the only empty state is the one an object has right after the
    ''' parameterless constructor.
    ''' </summary>
    Private _DataTermino_pls As Nullable(Of DateTime)
    Public Overridable Property DataTermino_pls As DateTime
        Get
            Return _DataTermino_pls.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataTermino_pls = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain Boolean field, so it reads False until assigned.
    ''' </summary>
    Private _CalcFerias_pls As Boolean
    Public Overridable Property CalcFerias_pls As Boolean
        Get
            Return _CalcFerias_pls
        End Get
        Set(ByVal Value As Boolean)
            _CalcFerias_pls = Value
        End Set
    End Property

#Region "ColumnNames"
    Public Function ColumnNames() As _PlanoSaude.PlanoSaudeColumnNames
        ' Per-object cache: the first call constructs the column-names object and later calls
        ' return that instance.
        Static cols As _PlanoSaude.PlanoSaudeColumnNames
        If cols Is Nothing Then
            cols = New _PlanoSaude.PlanoSaudeColumnNames
        End If
        Return cols
    End Function
#End Region

#End Region

#Region "Constructors"

    Public Sub New()

    End Sub

    Public Sub New(ByVal Cod_pls As Int32, ByVal CodPes_pls As Int32, ByVal Descricao_pls As String, ByVal DataAlt_pls As DateTime, ByVal UsrAlt_pls As String, ByVal Anexo_pls As Byte, ByVal DataInicio_pls As DateTime, ByVal DataTermino_pls As DateTime, ByVal CalcFerias_pls As Boolean)
        ' Passing any DateTime for DataTermino_pls marks it as set, so objects from this
        ' constructor always have an end date, and values go through the Overridable setters in
        ' parameter order.
        Me.Cod_pls = Cod_pls
        Me.CodPes_pls = CodPes_pls
        Me.Descricao_pls = Descricao_pls
        Me.DataAlt_pls = DataAlt_pls
        Me.UsrAlt_pls = UsrAlt_pls
        Me.Anexo_pls = Anexo_pls
        Me.DataInicio_pls = DataInicio_pls
        Me.DataTermino_pls = DataTermino_pls
        Me.CalcFerias_pls = CalcFerias_pls
    End Sub

#End Region

End Class
