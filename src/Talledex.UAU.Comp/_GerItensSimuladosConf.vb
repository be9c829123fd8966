''' <summary>
''' Base of GerItensSimuladosConf (GerItensSimuladosConf.13.vb).
''' </summary>
Public Class _GerItensSimuladosConf

End Class
