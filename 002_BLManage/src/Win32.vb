''' <summary>
''' Win32_EncryptableVolume の KeyProtectorType のうち、TPM を使うもの。
''' </summary>
Public Class Win32
    Public Enum PROTECTOR_TYPE As Integer
        PROTECT_TPM = 1
        PROTECT_TPM_PIN = 4
        ''' <summary>TPM と起動キー</summary>
        PROTECT_EXTERNAL = 5
        ''' <summary>TPM と PIN と起動キー</summary>
        PROTECT_TPM_EXTERNAL = 6
    End Enum
End Class
