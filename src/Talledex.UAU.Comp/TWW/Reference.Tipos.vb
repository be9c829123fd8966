' Data type of the TWW ReluzCap web reference that BuscaSMSMONaoLidoQuant returns, as the web
' reference generator writes it; no caller reads its members.

Namespace TWW

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://www.twwwireless.com.br/reluzcap/wsreluzcap")>  _
    Partial Public Class MONLIDOQUANT
    End Class

End Namespace
