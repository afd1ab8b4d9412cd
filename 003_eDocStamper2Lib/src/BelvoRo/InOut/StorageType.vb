' Two storage kinds; Drive is zero, so it is the default value.
Imports eDocStamper2Lib
Namespace Global.BelvoRo.InOut
Public Enum StorageType As Integer
    Drive = 0
    ShareFolder = 1
End Enum
End Namespace
