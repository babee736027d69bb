' Stand-in for the framework's background-task messages: a process fires responses (a step and a text)
' that the window running it handles.
Namespace LORVAVEX.PROCNASA.BackgroundTask
    Public Class CLS_BackgroundResponseInfo
        Public Property StepCustom As String
        Public Property StrValue As String
    End Class

    Public Class CLS_BackgroundResponse
        Inherits EventArgs
        Public Property Response As CLS_BackgroundResponseInfo
    End Class

    Public Class CLS_BackgroundCallBack
        Public Event GralCallBack As EventHandler(Of CLS_BackgroundResponse)

        Public Sub FireEvent(response As CLS_BackgroundResponseInfo)
            RaiseEvent GralCallBack(Me, New CLS_BackgroundResponse With {.Response = response})
        End Sub
    End Class
End Namespace
