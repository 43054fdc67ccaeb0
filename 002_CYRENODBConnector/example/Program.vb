''' <summary>
''' ConnectorExample.exe FILE            connects to FILE and prints the string and the state
''' ConnectorExample.exe                 asks for the file with ShowOpenFileDialog first
''' ConnectorExample.exe --login KIND    shows the login dialog (Jet, SQLServer or ODBC)
''' </summary>
Module Program
    <STAThread>
    Sub Main(ByVal args() As String)
        Dim objConnector As IConnector = New DBConnector
        If args.Length = 2 AndAlso args(0) = "--login" Then
            objConnector.Provider = CType([Enum].Parse(GetType(ProviderEnum), args(1), True), ProviderEnum)
            Console.WriteLine("Dialog: " & objConnector.ShowLoginDialog().ToString)
            Console.WriteLine("Filename: " & objConnector.Filename & ", Password: " & objConnector.Password)
            Console.WriteLine("Server: " & objConnector.Servername & ", Database: " & objConnector.DatabaseName &
                              ", User: " & objConnector.UserName & ", Authentication: " & objConnector.Authentication.ToString)
            Return
        End If
        objConnector.Provider = ProviderEnum.Jet
        If args.Length > 0 Then
            objConnector.Filename = args(0)
        ElseIf objConnector.ShowOpenFileDialog() <> DialogResult.OK Then
            Return
        End If
        Try
            objConnector.Connect()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Environment.ExitCode = 1
            Return
        End Try
        Console.WriteLine("ConnectionString: " & objConnector.GetConnectionString())
        Console.WriteLine("State: " & objConnector.Connection.State.ToString)
    End Sub
End Module
