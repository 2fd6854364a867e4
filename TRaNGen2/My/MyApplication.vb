Imports System.IO
Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32
Imports System.Windows.Forms

Namespace My

    Partial Friend Class MyApplication

        '*  Start the program by showing the main form and the splash screen
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Global.TRaNGen2.TRaNGen2Module.subShowSplash()
        End Sub

        ''' <summary>
        ''' With IsSingleInstance set, this message appears in the instance already running, not the
        ''' new one.
        ''' </summary>
        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            '*  Only one instance of TRaNGen2 can be opened at the same time
            MessageBox.Show("An instance of TRaNGen2 is already running.")
        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            '*
            MessageBox.Show("Unhandled exception:  " + e.Exception.Message)
            If e.Exception.InnerException IsNot Nothing Then
                MessageBox.Show("Unhandled exception:  " + e.Exception.InnerException.Message)
            End If

            If e.Exception.InnerException IsNot Nothing AndAlso e.Exception.InnerException.Message.Contains("80040154") Then
                MessageBox.Show("Report this error to support@vendor.example")
            Else
                ' Clearing ExitApplication keeps the program running after the messages; only an
                ' inner exception whose message contains 80040154 leaves the default, so the
                ' application exits.
                e.ExitApplication = False
            End If
        End Sub


        Shared Sub New()
            ' The shared constructor registers the resolver before any instance exists. Every
            ' failed assembly lookup reaches it; it answers only the one for ProgressBars.
            AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf Resolver
        End Sub

        Private Shared Function Resolver(ByVal sender As Object, ByVal args As ResolveEventArgs) As Assembly
            '*
            '*  Statically load library from resource
            '*
            If New AssemblyName(args.Name).Name <> "ProgressBars" Then Return Nothing
            Dim resource As String = "TRaNGen2.ProgressBars.dll"
            Dim thisExe As Assembly = System.Reflection.Assembly.GetExecutingAssembly()
            Dim bytes() As Byte
            Dim file As System.IO.Stream = thisExe.GetManifestResourceStream(resource)
            ' VB ReDim takes the upper bound, so a 1000-byte stream gives indices 0 to 999, an
            ' array exactly the stream's length.
            ReDim bytes(CInt(file.Length - 1))
            file.Read(bytes, 0, bytes.Length)
            file.Close()
            Return System.Reflection.Assembly.Load(bytes)

        End Function

    End Class
End Namespace
