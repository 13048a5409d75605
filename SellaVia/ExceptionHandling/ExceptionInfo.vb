Option Explicit On

Namespace ExceptionHandling

    ''' <summary>
    ''' What the exception dialog shows of an exception.
    ''' </summary>
    Public Class ExceptionInfo

        Public ReadOnly TypeName As String
        Public ReadOnly Message As String
        Public ReadOnly StackTrace As String

        Public Sub New(ByVal exception As Exception)
            TypeName = exception.GetType.FullName
            Message = exception.Message
            StackTrace = exception.StackTrace
        End Sub

    End Class

End Namespace
