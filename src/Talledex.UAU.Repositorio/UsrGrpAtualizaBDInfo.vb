''' <summary>
''' Holds a string and a Byte as overridable properties with a dual class interface generated for
''' COM. They are filled one at a time after the empty constructor or together through the
''' two-argument constructor, and ColumnNames returns a per-instance column-names object.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class UsrGrpAtualizaBDInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Constructors "
    Public Sub New()
    End Sub

    Public Sub New(ByVal UsrGrp_ugabd As String, ByVal Tipo_ugabd As Byte)
        Me.UsrGrp_ugabd = UsrGrp_ugabd
        Me.Tipo_ugabd = Tipo_ugabd
    End Sub
#End Region

#Region " Public Properties "
    Private _UsrGrp_ugabd As String
    Public Overridable Property UsrGrp_ugabd() As String
        Get
            Return _UsrGrp_ugabd
        End Get
        Set(ByVal Value As String)
            _UsrGrp_ugabd = Value
        End Set
    End Property

    Private _Tipo_ugabd As Byte
    ''' <summary>
    ''' Byte limits Tipo_ugabd to 0 to 255, and it reads 0 when never set.
    ''' </summary>
    Public Overridable Property Tipo_ugabd() As Byte
        Get
            Return _Tipo_ugabd
        End Get
        Set(ByVal Value As Byte)
            _Tipo_ugabd = Value
        End Set
    End Property
#End Region

#Region " Public Methods "
    Public Function ColumnNames() As _UsrGrpAtualizaBD.UsrGrpAtualizaBDColumnNames
        ' Created on the first call and reused by this instance afterwards.
        Static columnNamesInstance As _UsrGrpAtualizaBD.UsrGrpAtualizaBDColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New _UsrGrpAtualizaBD.UsrGrpAtualizaBDColumnNames()
        End If
        Return columnNamesInstance
    End Function
#End Region

End Class
