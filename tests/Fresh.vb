''' <summary>
''' Runs a test body in an application domain of its own, so that every start of the program
''' begins with the fresh module state that a new process would have.
''' </summary>
Public Module Fresh
    Public Sub Run(body As CrossAppDomainDelegate)
        Dim setup As New AppDomainSetup With {
            .ApplicationBase = AppDomain.CurrentDomain.BaseDirectory,
            .ConfigurationFile = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile}
        Dim domain = AppDomain.CreateDomain("app", Nothing, setup)
        Dim failure As String
        Try
            Dim runner = CType(domain.CreateInstanceAndUnwrap(GetType(Runner).Assembly.FullName, GetType(Runner).FullName), Runner)
            failure = runner.Run(body)
        Finally
            ' A program left in a dialog by a failed test cannot be unloaded; it is left behind.
            Dim unload As New Threading.Thread(Sub() AppDomain.Unload(domain)) With {.IsBackground = True}
            unload.Start()
            unload.Join(60000)
        End Try
        If failure IsNot Nothing Then Throw New Xunit.Sdk.XunitException(failure)
    End Sub

    ''' <summary>Runs the body inside the domain and hands back its failure as text.</summary>
    Public Class Runner
        Inherits MarshalByRefObject

        Public Function Run(body As CrossAppDomainDelegate) As String
            Try
                body()
                Return Nothing
            Catch ex As Exception
                Return ex.ToString()
            End Try
        End Function
    End Class
End Module
