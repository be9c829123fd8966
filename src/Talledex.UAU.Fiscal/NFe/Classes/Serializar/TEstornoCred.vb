' Holds two string amounts for XmlSerializer, and pairs each one with a Boolean flag that decides
' whether its element is written. The flags carry XmlIgnore, so they never appear as elements
' themselves. The serializer treats a public Boolean named after a property plus "Specified" as
' the switch for that property on output. On input it sets that flag to True when it finds the
' element.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    
    <Global.System.Runtime.InteropServices.ComVisible(False)>
    Public Class TEstornoCred
        
        Private _vIBSEstCred As String
        
        Private _vIBSEstCredSpecified As Boolean
        
        Private _vCBSEstCred As String
        
        Private _vCBSEstCredSpecified As Boolean
        
        ''' <summary>
        ''' Both flags start False, so a new instance serializes with neither amount until the
        ''' caller sets a value and also raises its flag.
        ''' </summary>
        Public Sub New()
            Me.vIBSEstCredSpecified = false
            Me.vCBSEstCredSpecified = false
        End Sub
        
        Public Property vIBSEstCred() As String
            Get
                Return _vIBSEstCred
            End Get
            Set
                _vIBSEstCred = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property vIBSEstCredSpecified() As Boolean
            Get
                Return _vIBSEstCredSpecified
            End Get
            Set
                _vIBSEstCredSpecified = value
            End Set
        End Property
        
        Public Property vCBSEstCred() As String
            Get
                Return _vCBSEstCred
            End Get
            Set
                _vCBSEstCred = value
            End Set
        End Property
        
        <XmlIgnore()>
        Public Property vCBSEstCredSpecified() As Boolean
            Get
                Return _vCBSEstCredSpecified
            End Get
            Set
                _vCBSEstCredSpecified = value
            End Set
        End Property
    End Class
End Namespace
