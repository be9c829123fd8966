' Defines the XML shape of one block of a service request and the result objects for the service's
' asynchronous calls. Sdt_ProcessarpsInSDTRPS is a plain property bag: XmlSerializer writes it as
' type "Sdt_ProcessarpsIn.SDTRPS" in the "NFe" namespace, with a header of string fields, a
' repeated Reg20 list and a single Reg90 record. Each CompletedEventArgs class holds the results
' array of one finished call. Its Result property checks for an error or cancellation before
' casting the first array slot to that call's reply type.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Runtime.CompilerServices
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsGenererativa
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(TypeName:="Sdt_ProcessarpsIn.SDTRPS", [Namespace]:="NFe")>  _
    Partial Public Class Sdt_ProcessarpsInSDTRPS
        
        ''' <summary>
        ''' Each private field backs exactly one public property, and the accessors only store and
        ''' return, so every value reaches the XML exactly as the caller set it.
        ''' </summary>
        Private anoField As String
        
        Private mesField As String
        
        Private cPFCNPJField As String
        
        ''' <summary>
        ''' DTIni and DTFin are strings rather than dates, so the caller decides their text format
        ''' and nothing here checks that the start comes before the end.
        ''' </summary>
        Private dTIniField As String
        
        Private dTFinField As String
        
        Private tipoTribField As String
        
        Private dtAdeSNField As String
        
        Private alqIssSN_IPField As String
        
        Private versaoField As String
        
        ''' <summary>
        ''' Holds references to Reg20Item objects, and its length sets how many Reg20Item elements
        ''' are written. A Nothing array leaves the Reg20 element out of the XML.
        ''' </summary>
        Private reg20Field() As Sdt_ProcessarpsInSDTRPSReg20Item
        
        ''' <summary>
        ''' This is a single nested object, not a list, so at most one Reg90 element appears.
        ''' XmlSerializer omits it when the field is Nothing.
        ''' </summary>
        Private reg90Field As Sdt_ProcessarpsInSDTRPSReg90
        
        '''<remarks/>
        Public Property Ano() As String
            Get
                Return Me.anoField
            End Get
            Set
                Me.anoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Mes() As String
            Get
                Return Me.mesField
            End Get
            Set
                Me.mesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CPFCNPJ() As String
            Get
                Return Me.cPFCNPJField
            End Get
            Set
                Me.cPFCNPJField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DTIni() As String
            Get
                Return Me.dTIniField
            End Get
            Set
                Me.dTIniField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DTFin() As String
            Get
                Return Me.dTFinField
            End Get
            Set
                Me.dTFinField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TipoTrib() As String
            Get
                Return Me.tipoTribField
            End Get
            Set
                Me.tipoTribField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DtAdeSN() As String
            Get
                Return Me.dtAdeSNField
            End Get
            Set
                Me.dtAdeSNField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AlqIssSN_IP() As String
            Get
                Return Me.alqIssSN_IPField
            End Get
            Set
                Me.alqIssSN_IPField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Versao() As String
            Get
                Return Me.versaoField
            End Get
            Set
                Me.versaoField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("Reg20Item", IsNullable:=false)>  _
        Public Property Reg20() As Sdt_ProcessarpsInSDTRPSReg20Item()
            Get
                ' The stored array reference is returned directly, so callers edit the same array
                ' the serializer will read.
                Return Me.reg20Field
            End Get
            Set
                ' The array is kept by reference rather than copied, so later changes to the
                ' caller's array still change the request.
                Me.reg20Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Reg90() As Sdt_ProcessarpsInSDTRPSReg90
            Get
                Return Me.reg90Field
            End Get
            Set
                Me.reg90Field = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PROCESSARPSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the values unpacked from the SOAP reply. Slot 0 is the call's return value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly creates these. The base class keeps the exception,
        ''' the cancel flag and the caller's state token for the completion handler.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Sdt_ProcessarpsOut
            Get
                ' Must run before the cast. If the call failed or was cancelled, reading Result
                ' throws instead of returning a reply that was never filled.
                Me.RaiseExceptionIfNecessary
                ' Takes the first results slot as the reply. An empty or Nothing array throws
                ' here, and a slot holding a different type fails the CType.
                Return CType(Me.results(0),Sdt_ProcessarpsOut)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CONSULTANOTASPROTOCOLOCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Same pattern as above: the base stores the error, the cancel flag and the state
            ' token, and this class keeps only the raw results.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SDT_ConsultaNotasProtocoloOut
            Get
                Me.RaiseExceptionIfNecessary
                ' The reply is cast to SDT_ConsultaNotasProtocoloOut, the return type of this call
                ' only.
                Return CType(Me.results(0),SDT_ConsultaNotasProtocoloOut)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CONSULTAPROTOCOLOCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SDT_ConsultaProtocoloOut
            Get
                Me.RaiseExceptionIfNecessary
                ' Same read order: the error or cancel check runs first, then slot 0 is cast to
                ' SDT_ConsultaProtocoloOut.
                Return CType(Me.results(0),SDT_ConsultaProtocoloOut)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class VERFICARPSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Sdt_ProcessarpsOut
            Get
                ' The check comes first here too, so a handler that reads Result without first
                ' checking Error still sees the failure.
                Me.RaiseExceptionIfNecessary
                ' This call returns the same Sdt_ProcessarpsOut type as PROCESSARPS, so code that
                ' reads that reply can take either result.
                Return CType(Me.results(0),Sdt_ProcessarpsOut)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CANCELANOTAELETRONICACompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Sdt_RetornoCancelaNFE
            Get
                ' After a failed or cancelled call, this raises before any reply is cast.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 is cast to Sdt_RetornoCancelaNFE. A Nothing slot is returned as Nothing,
                ' and the handler must test for it.
                Return CType(Me.results(0),Sdt_RetornoCancelaNFE)
            End Get
        End Property
    End Class
    
End Namespace
