Imports System.Runtime.InteropServices
Imports System.Security.Cryptography.X509Certificates

Namespace Util

    ''' <summary>
    ''' Checks a downloaded program before it is run: Windows must find its Authenticode signature
    ''' valid (WinVerifyTrust) and the signer must be the one named. Where wintrust.dll is missing
    ''' the call throws, so nothing unchecked is run.
    ''' </summary>
    Public Class Assinatura

        ''' <summary>
        ''' A class rather than a Structure, so Marshal.StructureToPtr copies it into the unmanaged
        ''' block that WintrustData.pFile points to, with the path marshalled as a wide string
        ''' because CharSet is Unicode.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
        Private Class WintrustFileInfo
            ''' <summary>
            ''' WinVerifyTrust requires cbStruct to hold the structure's own size.
            ''' </summary>
            Public cbStruct As Integer = Marshal.SizeOf(GetType(WintrustFileInfo))
            Public pcwszFilePath As String
            Public hFile As IntPtr
            Public pgKnownSubject As IntPtr
        End Class

        ''' <summary>
        ''' Passed as a class, the P/Invoke marshaller sends WinVerifyTrust a pointer to this block,
        ''' as the API expects.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)>
        Private Class WintrustData
            Public cbStruct As Integer = Marshal.SizeOf(GetType(WintrustData))
            Public pPolicyCallbackData As IntPtr
            Public pSIPClientData As IntPtr
            Public dwUIChoice As Integer = 2 ' WTD_UI_NONE
            ''' <summary>
            ''' 0 is WTD_REVOKE_NONE, so certificate revocation is not checked.
            ''' </summary>
            Public fdwRevocationChecks As Integer
            Public dwUnionChoice As Integer = 1 ' WTD_CHOICE_FILE
            Public pFile As IntPtr
            ''' <summary>
            ''' 0 is WTD_STATEACTION_IGNORE, so no state handle is kept that would need a second
            ''' closing call.
            ''' </summary>
            Public dwStateAction As Integer
            Public hWVTStateData As IntPtr
            Public pwszURLReference As IntPtr
            Public dwProvFlags As Integer
            Public dwUIContext As Integer
        End Class

        ''' <summary>
        ''' Returns 0 only when the file's signature is trusted; any other value is an error code.
        ''' </summary>
        <DllImport("wintrust.dll", CharSet:=CharSet.Unicode)>
        Private Shared Function WinVerifyTrust(hwnd As IntPtr, <MarshalAs(UnmanagedType.LPStruct)> acao As Guid, dados As WintrustData) As Integer
        End Function

        ''' <summary>
        ''' WINTRUST_ACTION_GENERIC_VERIFY_V2
        ''' </summary>
        Private Shared ReadOnly verificacaoAuthenticode As New Guid("00AAC56B-CD44-11d0-8CC2-00C04FC295EE")

        Public Shared Function Valida(arquivo As String, signatario As String) As Boolean
            ' pFile must point to unmanaged memory holding the file info, so it is allocated here
            ' and freed in Finally even when the call throws.
            Dim info As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(WintrustFileInfo)))
            Dim resultado As Integer
            Try
                Marshal.StructureToPtr(New WintrustFileInfo With {.pcwszFilePath = arquivo}, info, False)
                ' INVALID_HANDLE_VALUE (-1) as hwnd means no interactive user.
                resultado = WinVerifyTrust(New IntPtr(-1), verificacaoAuthenticode, New WintrustData With {.pFile = info})
                Marshal.DestroyStructure(info, GetType(WintrustFileInfo))
            Finally
                Marshal.FreeHGlobal(info)
            End Try
            ' AndAlso reads the certificate only after WinVerifyTrust accepted the file, because
            ' CreateFromSignedFile throws on an unsigned file. Subject.Contains is an ordinal,
            ' case-sensitive substring test on the distinguished name, such as "CN=…, O=…".
            Return resultado = 0 AndAlso X509Certificate.CreateFromSignedFile(arquivo).Subject.Contains(signatario)
        End Function

    End Class

End Namespace
