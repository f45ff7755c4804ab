Imports System.Collections.ObjectModel

Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' The splash screen gets a thread and a message loop of its own, as the Windows application
        ''' model gives it. Mono's shows it on the main thread, where its timer would run inside the
        ''' main form's Load and read that form's FormIsLoading instead of its own thread's.
        ''' Forms are kept per thread, so the splash's first tick builds a NewMainForm of its own; the
        ''' main thread waits for that tick, as text drawn on two threads at once crashes libgdiplus.
        ''' Mono hides the splash by disposing it from the main thread, which does not end its loop;
        ''' left running, that loop takes X events that the main window and its dialogs wait for, and
        ''' hangs or crashes them. So the loop ends itself, on its own thread, when it is idle and the
        ''' splash is gone. Mono hides it only after the main form's Load, but in domain mode Load shows
        ''' the form, whose Shown then asks the first-run question; so OnCreateMainForm also hides the
        ''' splash as soon as the main form becomes visible.
        ''' </summary>
        Protected Overrides Function OnInitialize(ByVal commandLineArgs As ReadOnlyCollection(Of String)) As Boolean
            If Me.EnableVisualStyles Then Global.System.Windows.Forms.Application.EnableVisualStyles()
            If commandLineArgs.Contains("/nosplash") OrElse commandLineArgs.Contains("-nosplash") Then Return True
            Dim ticked As New Threading.ManualResetEvent(False)
            Dim splashThread As New Threading.Thread(Sub()
                                                         OnCreateSplashScreen()
                                                         Dim splash = Me.SplashScreen, loopThread = Threading.Thread.CurrentThread
                                                         AddHandler CType(splash, SplashScreen).Timer1.Tick, Sub() ticked.Set()
                                                         Dim endWhenHidden As EventHandler = Sub()
                                                                                                 If splash.IsDisposed AndAlso Threading.Thread.CurrentThread Is loopThread Then Global.System.Windows.Forms.Application.ExitThread()
                                                                                             End Sub
                                                         AddHandler Global.System.Windows.Forms.Application.Idle, endWhenHidden
                                                         Global.System.Windows.Forms.Application.Run(splash)
                                                         RemoveHandler Global.System.Windows.Forms.Application.Idle, endWhenHidden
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
