Imports System.IO

Namespace Util

    ''' <summary>
    ''' Writes the failure and event logs, one .txt a day, that the Log form lists and shows.
    ''' </summary>
    Public Class Log

        ''' <summary>
        ''' Instances in the forms and in the sending thread append to the same files.
        ''' </summary>
        Private Shared ReadOnly trava As New Object

        ''' <summary>
        ''' Appends the failure to the day's file under DiretorioLogFalha; returns False when it could
        ''' not be written.
        ''' </summary>
        Public Function GravarEx(ex As Exception, Optional complemento As String = "", Optional origem As String = "") As Boolean
            Try
                Dim texto As String = ex.GetType().FullName & ": " & ex.Message
                If complemento <> "" Then texto &= " | " & complemento
                If origem <> "" Then texto &= " | " & origem
                Gravar(Globais.DiretorioLogFalha, texto & vbNewLine & ex.StackTrace)
                Return True
            Catch
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Appends a line to the day's file under DiretorioLogEvento; throws when it cannot be
        ''' written.
        ''' </summary>
        Public Sub GravarMsg(msg As String, Optional complemento As String = "")
            Gravar(Globais.DiretorioLogEvento, If(complemento = "", msg, msg & " | " & complemento))
        End Sub

        Private Sub Gravar(diretorio As String, texto As String)
            SyncLock trava
                Directory.CreateDirectory(diretorio)
                File.AppendAllText(Path.Combine(diretorio, Now.ToString("yyyyMMdd") & ".txt"), Now.ToString("dd/MM/yyyy HH:mm:ss") & " - " & texto & vbNewLine)
            End SyncLock
        End Sub

    End Class

End Namespace
