' Defines the possible results of a license check as fixed integer codes: not yet checked,
' licensed, evaluation mode, expired evaluation, or a failure for a missing file, unmatched
' hardware, a bad signature or failed server validation.
Imports System.Reflection

Namespace Licensing
    Friend Enum LicenseStatus As Integer
        ''' <summary>
        ''' Zero is the enum's default, so a status variable that is never assigned reads as
        ''' NotChecked.
        ''' </summary>
        <Obfuscation(StripAfterObfuscation:=False, Exclude:=True)>
        NotChecked = 0
        <Obfuscation(StripAfterObfuscation:=False, Exclude:=True)>
        Licensed = 1
        <Obfuscation(StripAfterObfuscation:=False, Exclude:=True)>
        EvaluationMode = 2
        <Obfuscation(StripAfterObfuscation:=False, Exclude:=True)>
        EvaluationExpired = 3
        <Obfuscation(StripAfterObfuscation:=False, Exclude:=True)>
        LicenseFileNotFound = 4
        <Obfuscation(StripAfterObfuscation:=False, Exclude:=True)>
        HardwareNotMatched = 5
        <Obfuscation(StripAfterObfuscation:=False, Exclude:=True)>
        InvalidSignature = 6
        <Obfuscation(StripAfterObfuscation:=False, Exclude:=True)>
        ServerValidationFailed = 7
    End Enum
End Namespace
