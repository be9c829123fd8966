' Represents one record of six values (an Int16, two Int32 numbers, two strings and a DateTime) as
' Overridable properties over Protected fields. The values are filled by the six-argument
' constructor or by setting each property. Only Data_Vnv is stored as Nullable, so it alone fails
' when read before assignment. ColumnNames caches one column-names object per instance in cue.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VinculoNotaVendaInfo
    Inherits Info

#Region "Constructors"
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Arguments flow through the Overridable setters in declaration order, so Data_Vnv gets a
    ''' value here and becomes readable.
    ''' </summary>
    Public Sub New(ByVal EmpresaNf_Vnv As Int16, ByVal NumVen_Vnv As Int32, ByVal ObraVen_Vnv As String, ByVal User_Vnv As String, ByVal Data_Vnv As DateTime, ByVal NumNf_Vnv As Int32)
        Me.EmpresaNf_Vnv = EmpresaNf_Vnv
        Me.NumVen_Vnv = NumVen_Vnv
        Me.ObraVen_Vnv = ObraVen_Vnv
        Me.User_Vnv = User_Vnv
        Me.Data_Vnv = Data_Vnv
        Me.NumNf_Vnv = NumNf_Vnv
    End Sub

#End Region


#Region "Properties"
    Protected _EmpresaNf_Vnv As Int16

    Public Overridable Property EmpresaNf_Vnv() As Int16
        Get
            Return _EmpresaNf_Vnv
        End Get
        Set(ByVal value As Int16)
            _EmpresaNf_Vnv = value
        End Set
    End Property


    Protected _NumVen_Vnv As Int32

    Public Overridable Property NumVen_Vnv() As Int32
        Get
            Return _NumVen_Vnv
        End Get
        Set(ByVal value As Int32)
            _NumVen_Vnv = value
        End Set
    End Property


    Protected _ObraVen_Vnv As String

    Public Overridable Property ObraVen_Vnv() As String
        Get
            Return _ObraVen_Vnv
        End Get
        Set(ByVal value As String)
            _ObraVen_Vnv = value
        End Set
    End Property


    Protected _User_Vnv As String

    Public Overridable Property User_Vnv() As String
        Get
            Return _User_Vnv
        End Get
        Set(ByVal value As String)
            _User_Vnv = value
        End Set
    End Property


    ''' <summary>
    ''' Reading Data_Vnv on an instance built with the empty constructor and never assigned throws
    ''' InvalidOperationException from .Value. User_Vnv and the other non-nullable fields simply
    ''' return Nothing or 0.
    ''' </summary>
    Protected _Data_Vnv As Nullable(Of DateTime)

    Public Overridable Property Data_Vnv() As DateTime
        Get
            Return _Data_Vnv.Value
        End Get
        Set(ByVal value As DateTime)
            _Data_Vnv = value
        End Set
    End Property


    Protected _NumNf_Vnv As Int32

    Public Overridable Property NumNf_Vnv() As Int32
        Get
            Return _NumNf_Vnv
        End Get
        Set(ByVal value As Int32)
            _NumNf_Vnv = value
        End Set
    End Property


#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Returns the same cached instance on every call after the first.
    ''' </summary>
    Public Function ColumnNames() As _VinculoNotaVenda.VinculoNotaVendaColumnNames
        If cue Is Nothing Then
            cue = New _VinculoNotaVenda.VinculoNotaVendaColumnNames
        End If
        Return cue
    End Function

    Dim WithEvents cue As _VinculoNotaVenda.VinculoNotaVendaColumnNames

#End Region

End Class
