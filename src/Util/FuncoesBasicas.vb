Namespace Util

    Public Class FuncoesBasicas

        ''' <summary>
        ''' The member's Description attribute, else its name.
        ''' </summary>
        Public Function GetEnumDescription(valor As [Enum]) As String
            ' For a value with no single named member, such as combined flags ("A, B") or an
            ' undefined number ("7"), GetField finds nothing and that ToString text is returned.
            Dim campo As Reflection.FieldInfo = valor.GetType().GetField(valor.ToString())
            If campo IsNot Nothing Then
                Dim descricao = CType(Attribute.GetCustomAttribute(campo, GetType(ComponentModel.DescriptionAttribute)), ComponentModel.DescriptionAttribute)
                If descricao IsNot Nothing Then Return descricao.Description
            End If
            Return valor.ToString()
        End Function

    End Class

End Namespace
