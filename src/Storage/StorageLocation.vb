' Names three storage places as integer codes 0 to 2, with Inbuilt as the default zero value.
Imports System.Reflection

Namespace Storage
    Friend Enum StorageLocation As Integer
        <Obfuscation(StripAfterObfuscation:=False, Exclude:=True)>
        Inbuilt = 0
        <Obfuscation(StripAfterObfuscation:=False, Exclude:=True)>
        ExternalAssembly = 1
        <Obfuscation(StripAfterObfuscation:=False, Exclude:=True)>
        HDD = 2
    End Enum
End Namespace
