Namespace Util

    Public Class Formatacao

        ''' <summary>
        ''' 11 digits as 000.000.000-00 (CPF), 14 as 00.000.000/0000-00 (CNPJ); anything else as it is.
        ''' </summary>
        Public Shared Function FormatarCpfCnpj(cpfCnpj As String) As String
            ' Only the length is tested, so input that already has punctuation (18 characters for
            ' a CNPJ) comes back unchanged. Example: "12345678000199" gives "12.345.678/0001-99".
            ' Nothing throws here.
            Select Case cpfCnpj.Length
                Case 11
                    Return cpfCnpj.Substring(0, 3) & "." & cpfCnpj.Substring(3, 3) & "." & cpfCnpj.Substring(6, 3) & "-" & cpfCnpj.Substring(9)
                Case 14
                    Return cpfCnpj.Substring(0, 2) & "." & cpfCnpj.Substring(2, 3) & "." & cpfCnpj.Substring(5, 3) & "/" & cpfCnpj.Substring(8, 4) & "-" & cpfCnpj.Substring(12)
                Case Else
                    Return cpfCnpj
            End Select
        End Function

    End Class

End Namespace
