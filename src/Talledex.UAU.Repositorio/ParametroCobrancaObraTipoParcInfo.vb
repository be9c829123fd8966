' Holds six values behind COM-visible Overridable properties, set one by one after the
' parameterless constructor or together through the six-argument constructor. A column-name object
' is created on first request and cached per instance. No field is nullable, so reads never throw.
Option Explicit On
Option Strict On

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ParametroCobrancaObraTipoParcInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Three fields are strings and stay Nothing, not an empty string, until assigned; the Int16,
    ''' Int32 and DateTime fields start at 0 or DateTime.MinValue.
    ''' </summary>
    Protected _TipoParc_pot As String
    Protected _Empresa_pot As Int16
    Protected _Obra_pot As String
    Protected _NumPcb_pot As Int32
    Protected _UsrCad_pot As String
    Protected _DataCad_pot As DateTime


    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The parameter order puts the string TipoParc_pot first, then the Int16 Empresa_pot, matching
    ''' the field order above, so positional callers must pass a string before the numeric value.
    ''' </summary>
    Public Sub New(ByVal [TipoParc_pot] As String, ByVal [Empresa_pot] As Int16, ByVal [Obra_pot] As String, ByVal [NumPcb_pot] As Int32, ByVal [UsrCad_pot] As String, ByVal [DataCad_pot] As DateTime)
        MyBase.New()
        Me.TipoParc_pot = [TipoParc_pot]
        Me.Empresa_pot = [Empresa_pot]
        Me.Obra_pot = [Obra_pot]
        Me.NumPcb_pot = [NumPcb_pot]
        Me.UsrCad_pot = [UsrCad_pot]
        Me.DataCad_pot = [DataCad_pot]
    End Sub

    Public Overridable Property TipoParc_pot() As String
        Get
            Return Me._TipoParc_pot
        End Get
        Set(ByVal Value As String)
            Me._TipoParc_pot = Value
        End Set
    End Property

    Public Overridable Property Empresa_pot() As Int16
        Get
            Return Me._Empresa_pot
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_pot = Value
        End Set
    End Property

    Public Overridable Property Obra_pot() As String
        Get
            Return Me._Obra_pot
        End Get
        Set(ByVal Value As String)
            Me._Obra_pot = Value
        End Set
    End Property

    Public Overridable Property NumPcb_pot() As Int32
        Get
            Return Me._NumPcb_pot
        End Get
        Set(ByVal Value As Int32)
            Me._NumPcb_pot = Value
        End Set
    End Property

    Public Overridable Property UsrCad_pot() As String
        Get
            Return Me._UsrCad_pot
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_pot = Value
        End Set
    End Property

    Public Overridable Property DataCad_pot() As DateTime
        Get
            Return Me._DataCad_pot
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_pot = Value
        End Set
    End Property

    Private _columnNames As _ParametroCobrancaObraTipoParc.ParametroCobrancaObraTipoParcColumnNames

    ''' <summary>
    ''' The first call builds the object, and every later call on the same instance returns it
    ''' unchanged.
    ''' </summary>
    Public Function ColumnNames() As _ParametroCobrancaObraTipoParc.ParametroCobrancaObraTipoParcColumnNames
        If _columnNames Is Nothing Then
            Me._columnNames = New _ParametroCobrancaObraTipoParc.ParametroCobrancaObraTipoParcColumnNames
        End If
        Return Me._columnNames
    End Function

End Class
