' Carries three values, two address strings and a template number, as a data object derived from
' Info and exposed to COM through an AutoDual class interface. No field is Nullable, so unset
' values read as Nothing or zero. ColumnNames caches one column-names object per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes the public members part of a generated dual COM interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MailTempInfo
    Inherits Talledex.UAU.DAL.Info

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so derived overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal To_mtmp As String, ByVal From_mtmp As String, ByVal Num_ntmp As Integer)
        Me.To_mtmp = To_mtmp
        Me.From_mtmp = From_mtmp
        Me.Num_ntmp = Num_ntmp
    End Sub

    Private _To_mtmp As String
    ''' <summary>
    ''' Email do destinatário da mensagem
    ''' </summary>
    Public Overridable Property To_mtmp() As String
        Get
            Return Me._To_mtmp
        End Get
        Set(ByVal value As String)
            Me._To_mtmp = value
        End Set
    End Property

    Private _From_mtmp As String
    ''' <summary>
    ''' Email do remetente
    ''' </summary>
    Public Overridable Property From_mtmp() As String
        Get
            Return Me._From_mtmp
        End Get
        Set(ByVal value As String)
            Me._From_mtmp = value
        End Set
    End Property

    ''' <summary>
    ''' A plain Integer that reads as zero when never set.
    ''' </summary>
    Private _Num_ntmp As Integer
    ''' <summary>
    ''' Numero do Template
    ''' </summary>
    Public Overridable Property Num_ntmp() As Integer
        Get
            Return Me._Num_ntmp
        End Get
        Set(ByVal value As Integer)
            Me._Num_ntmp = value
        End Set
    End Property


    Private _MailTemp As _MailTemp.MailTempColumnNames
    ''' <summary>
    ''' Obtém os nomes das colunas
    ''' </summary>
    Public Function ColumnNames() As _MailTemp.MailTempColumnNames
        ' Created on the first call only; later calls on the same instance return the same object.
        If _MailTemp Is Nothing Then
            _MailTemp = New _MailTemp.MailTempColumnNames
        End If

        Return _MailTemp
    End Function

End Class
