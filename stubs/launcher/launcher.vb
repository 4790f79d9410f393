' Host stand-in, not part of the programs: Mono's System.Data is built without the ODBC metadata
' resource "System.Data.Odbc.OdbcMetaData.xml", so OdbcConnection.GetSchema throws
' ArgumentNullException (xmlStream). This launcher starts a program (or a test runner) in a new
' AppDomain that uses the program's own .exe.config, and answers AppDomain.ResourceResolve for
' that resource name there with this assembly, which embeds a plain metadata XML. As Windows Forms
' does on Windows, an exception left unhandled by a window's event is shown in the thread exception
' dialog (Continue / Quit) instead of ending the program as Mono does.
' Usage: mono launcher.exe <program.exe> [arguments...]
Module launcher
    Function Main(ByVal args As String()) As Integer
        Dim exe As String = System.IO.Path.GetFullPath(args(0))
        Dim setup As New AppDomainSetup()
        setup.ApplicationBase = System.IO.Path.GetDirectoryName(exe)
        setup.ConfigurationFile = exe & ".config"
        Dim domain As AppDomain = AppDomain.CreateDomain(System.IO.Path.GetFileNameWithoutExtension(exe), Nothing, setup)
        Dim resolver As OdbcMetaDataResolver = CType(domain.CreateInstanceFromAndUnwrap(GetType(OdbcMetaDataResolver).Assembly.Location, GetType(OdbcMetaDataResolver).FullName), OdbcMetaDataResolver)
        resolver.Register()
        Return domain.ExecuteAssembly(exe, args.Skip(1).ToArray())
    End Function
End Module

Public Class OdbcMetaDataResolver
    Inherits MarshalByRefObject

    Public Sub Register()
        AddHandler AppDomain.CurrentDomain.ResourceResolve, AddressOf Resolve
        AddHandler System.Windows.Forms.Application.ThreadException, AddressOf Show_exception
    End Sub

    Private Sub Show_exception(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        If New System.Windows.Forms.ThreadExceptionDialog(e.Exception).ShowDialog() = System.Windows.Forms.DialogResult.Abort Then
            System.Windows.Forms.Application.Exit()
        End If
    End Sub

    Private Function Resolve(ByVal sender As Object, ByVal e As ResolveEventArgs) As System.Reflection.Assembly
        If e.Name = "System.Data.Odbc.OdbcMetaData.xml" Then
            Return GetType(OdbcMetaDataResolver).Assembly
        End If
        Return Nothing
    End Function
End Class
