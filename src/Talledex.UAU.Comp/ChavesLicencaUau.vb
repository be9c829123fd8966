''' <summary>
''' Seven license key fields numbered 0 to 6, from UserUAU to Path.
''' </summary>
Public Enum ChavesLicencaUau
    UserUAU = 0
    UserAD = 1
    SID = 2
    HostName = 3
    Cliente = 4
    PID = 5
    Path = 6
End Enum
