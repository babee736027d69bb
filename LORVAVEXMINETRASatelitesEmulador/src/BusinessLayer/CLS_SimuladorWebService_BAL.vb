Imports LORVAVEX.MINETRA.Satelites.EmuladorLORVAVEXCore.EntityObjects

Namespace BusinessLayer
    ''' <summary>
    ''' The client side of the Simulador web service: the service at the URL of the settings, with the
    ''' AuthHeader of the settings.
    ''' </summary>
    Public Class CLS_SimuladorWebService_BAL
        ''' <summary>
        ''' Sends the demo request to the web service and returns the Id of the request there.
        ''' </summary>
        Public Function SendRequestDemo(ByVal DemoInfo As CLS_Control_DemosInfo) As Integer
            Using Service As SimuladorWS.Service = NewService()
                Return Service.RequestDemo(CopyTo(Of SimuladorWS.CLS_Control_DemosInfo)(DemoInfo))
            End Using
        End Function

        Friend Shared Function NewService() As SimuladorWS.Service
            Return New SimuladorWS.Service With {.AuthHeaderValue = New SimuladorWS.AuthHeader With {
                .Username = My.Settings.SimuladorWS_Username, .Password = My.Settings.SimuladorWS_Password}}
        End Function

        ''' <summary>
        ''' A new T holding the values of the Source's properties of the same name and type (entity and proxy types are twins).
        ''' </summary>
        Friend Shared Function CopyTo(Of T As New)(ByVal Source As Object) As T
            Dim Target As New T
            For Each TargetProperty In GetType(T).GetProperties().Where(Function(p) p.CanWrite)
                Dim SourceProperty = Source.GetType().GetProperty(TargetProperty.Name)
                If SourceProperty IsNot Nothing AndAlso SourceProperty.PropertyType Is TargetProperty.PropertyType Then TargetProperty.SetValue(Target, SourceProperty.GetValue(Source))
            Next
            Return Target
        End Function
    End Class
End Namespace
