Imports System.Collections.ObjectModel

Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' The splash screen gets a thread and a message loop of its own, as the Windows application
        ''' model gives it. Mono's shows it on the main thread, where its timer would run inside the
        ''' main form's Load and read that form's FormIsLoading instead of its own thread's.
        ''' Forms are kept per thread, so the splash's first tick builds a NewMainForm of its own; the
        ''' main thread waits for that tick, as text drawn on two threads at once crashes libgdiplus.
        ''' </summary>
        Protected Overrides Function OnInitialize(ByVal commandLineArgs As ReadOnlyCollection(Of String)) As Boolean
            If Me.EnableVisualStyles Then Global.System.Windows.Forms.Application.EnableVisualStyles()
            If commandLineArgs.Contains("/nosplash") OrElse commandLineArgs.Contains("-nosplash") Then Return True
            Dim ticked As New Threading.ManualResetEvent(False)
            Dim splashThread As New Threading.Thread(Sub()
                                                         OnCreateSplashScreen()
                                                         AddHandler CType(Me.SplashScreen, SplashScreen).Timer1.Tick, Sub() ticked.Set()
                                                         Global.System.Windows.Forms.Application.Run(Me.SplashScreen)
                                                         ticked.Set()
                                                     End Sub)
            splashThread.SetApartmentState(Threading.ApartmentState.STA)
            splashThread.IsBackground = True
            splashThread.Start()
            ticked.WaitOne()
            Return True
        End Function

    End Class

End Namespace
