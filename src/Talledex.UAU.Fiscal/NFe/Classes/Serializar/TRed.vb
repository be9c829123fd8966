' Holds a rate reduction pair for XmlSerializer. pRedAliq and pAliqEfet are kept as strings and
' written exactly as given, and each sits behind an XmlIgnore ...Specified flag that the
' constructor clears.
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TRed

    Private _pRedAliq As String
    Private _pRedAliqSpecified As Boolean
    Private _pAliqEfet As String
    Private _pAliqEfetSpecified As Boolean

    ''' <summary>
    ''' Both flags start False, so neither element is written until the caller sets a value and its
    ''' flag. The serializer sets a flag itself when it reads that element back.
    ''' </summary>
    Public Sub New()
        Me.pRedAliqSpecified = False
        Me.pAliqEfetSpecified = False
    End Sub

    Public Property pRedAliq() As String
        Get
            Return Me._pRedAliq
        End Get
        Set(ByVal value As String)
            Me._pRedAliq = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property pRedAliqSpecified() As Boolean
        Get
            Return Me._pRedAliqSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._pRedAliqSpecified = value
        End Set
    End Property


    ''' <summary>
    ''' pAliqEfet is not computed from pRedAliq; the two strings are independent and kept in step
    ''' only by the caller.
    ''' </summary>
    Public Property pAliqEfet() As String
        Get
            Return Me._pAliqEfet
        End Get
        Set(ByVal value As String)
            Me._pAliqEfet = value
        End Set
    End Property


    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property pAliqEfetSpecified() As Boolean
        Get
            Return Me._pAliqEfetSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._pAliqEfetSpecified = value
        End Set
    End Property
End Class
End Namespace
