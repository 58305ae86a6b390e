Namespace Util

    ''' <summary>
    ''' Values shared by the forms and the sending thread. The preferences are loaded by
    ''' Principal.CarregarPreferencias and changed by Preferencias.
    ''' </summary>
    Public Class Globais

        ''' <summary>
        ''' The exe's folder, where db.sqlite and the log folders are.
        ''' </summary>
        Public Shared AppDir As String = IO.Path.GetDirectoryName(GetType(Globais).Assembly.Location)

        ''' <summary>
        ''' The validated licences with their folders. Never Nothing at start, since it is SyncLock'ed.
        ''' </summary>
        Public Shared Configuracoes As New List(Of Entidades.Configuracao)

        Public Shared DiretorioArquivosEnviados As String

        ''' <summary>
        ''' Minutes per step of TempoVerificacao: 1 for minutes, 60 for hours.
        ''' </summary>
        Public Shared UnidadeTempo As Byte

        Public Shared TempoVerificacao As Integer

        Public Shared IniciarOculto As Boolean

        Public Shared ReadOnly Property DiretorioLogFalha As String
            Get
                Return AppDir & "\Log\Falhas"
            End Get
        End Property

        Public Shared ReadOnly Property DiretorioLogEvento As String
            Get
                Return AppDir & "\Log\Eventos"
            End Get
        End Property

    End Class

End Namespace
