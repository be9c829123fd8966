' Exception categories, implicitly CustomException 0, SecurityException 1, SystemException 2.
Namespace SoapExceptionWrapper
Public Enum EnumExceptionType
    CustomException
    SecurityException
    SystemException
End Enum
End Namespace
