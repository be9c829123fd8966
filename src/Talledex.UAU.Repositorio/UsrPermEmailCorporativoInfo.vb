''' <summary>
''' Stores four values in private fields behind overridable properties, with a dual class interface
''' generated for COM. The four-argument constructor fills them all through the setters. The empty
''' constructor leaves the strings at Nothing and the date at 1/1/0001. ColumnNames supplies a
''' column-names object that is created lazily and kept for the life of the instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class UsrPermEmailCorporativoInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Constructors "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Arguments are positional, and the first two are both Strings, so swapping
    ''' EmailRemetente_upec and Usr_upec still compiles. The Date comes third, before UsrCad_upec.
    ''' </summary>
    Public Sub New(ByVal EmailRemetente_upec As String, ByVal Usr_upec As String, ByVal DataCad_upec As Date, ByVal UsrCad_upec As String)
        Me.EmailRemetente_upec = EmailRemetente_upec
        Me.Usr_upec = Usr_upec
        Me.DataCad_upec = DataCad_upec
        Me.UsrCad_upec = UsrCad_upec
    End Sub
#End Region

#Region " Public Properties "
    Private _EmailRemetente_upec As String
    Public Overridable Property EmailRemetente_upec() As String
        Get
            Return _EmailRemetente_upec
        End Get
        Set(ByVal Value As String)
            _EmailRemetente_upec = Value
        End Set
    End Property

    Private _Usr_upec As String
    Public Overridable Property Usr_upec() As String
        Get
            Return _Usr_upec
        End Get
        Set(ByVal Value As String)
            _Usr_upec = Value
        End Set
    End Property

    Private _DataCad_upec As Date
    Public Overridable Property DataCad_upec() As Date
        Get
            Return _DataCad_upec
        End Get
        Set(ByVal Value As Date)
            _DataCad_upec = Value
        End Set
    End Property

    Private _UsrCad_upec As String
    Public Overridable Property UsrCad_upec() As String
        Get
            Return _UsrCad_upec
        End Get
        Set(ByVal Value As String)
            _UsrCad_upec = Value
        End Set
    End Property
#End Region

#Region " Public Methods "
    Public Function ColumnNames() As _UsrPermEmailCorporativo.UsrPermEmailCorporativoColumnNames
        ' Kept per instance and built on the first call only.
        Static columnNamesInstance As _UsrPermEmailCorporativo.UsrPermEmailCorporativoColumnNames
        If columnNamesInstance Is Nothing Then
            columnNamesInstance = New _UsrPermEmailCorporativo.UsrPermEmailCorporativoColumnNames()
        End If
        Return columnNamesInstance
    End Function
#End Region

End Class
