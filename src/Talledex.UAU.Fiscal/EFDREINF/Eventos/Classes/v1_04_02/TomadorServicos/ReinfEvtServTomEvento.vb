Namespace EFDREINF.Eventos.Classes.v1_04_02.TomadorServicos

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtServTom
    End Class
End Namespace
