' Adds nothing to _EpcEpiAmbTrabFunc; only gives it an AutoDual COM class interface.
Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EpcEpiAmbTrabFunc
    Inherits _EpcEpiAmbTrabFunc


End Class
