' Search flags combined with Or; TopFolderOnly is zero, the value with no bits set.
Imports eDocStamper2Lib
Namespace Global.BelvoRo.InOut
<Flags>
Public Enum SearchOption As Integer
    TopFolderOnly = 0
    AllFolders = 1
    TargetFile = 2
    TargetFolder = 4
    EnableMultiPattern = 8
    IgnoreErrors = 16
End Enum
End Namespace
