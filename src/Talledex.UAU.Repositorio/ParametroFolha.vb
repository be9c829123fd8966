' Publishes _ParametroFolha to COM, adding only a public parameterless constructor.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParametroFolha
  Inherits _ParametroFolha

  Public Sub New()
  End Sub

End Class
