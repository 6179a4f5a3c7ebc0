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
        Try
            domain.DoCallBack(body)
        Finally
            AppDomain.Unload(domain)
        End Try
    End Sub
End Module
