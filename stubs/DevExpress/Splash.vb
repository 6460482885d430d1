' Stand-in for DevExpress's WinForms controls: the start-up splash screen and the wait form,
' shown as ordinary non-modal forms.
Imports System.Windows.Forms

Namespace DevExpress.XtraSplashScreen

    ''' <summary>Base of a start-up splash screen form.</summary>
    Public Class SplashScreen
        Inherits Form
    End Class

    ''' <summary>
    ''' Made for a SplashScreen type, shows one at once and closes it when the parent form is shown
    ''' or disposed. Made for a WaitForm type, shows nothing: ShowForm and CloseForm show and close
    ''' the one wait form on the calling (UI) thread.
    ''' </summary>
    Public Class SplashScreenManager
        Private Shared current As Form

        Public Sub New(parentForm As Form, formType As Type, useFadeIn As Boolean, useFadeOut As Boolean)
            If Not GetType(SplashScreen).IsAssignableFrom(formType) Then Return
            Dim splash = DirectCast(Activator.CreateInstance(formType), Form)
            Dim close As EventHandler = Sub()
                                            RemoveHandler parentForm.Shown, close
                                            RemoveHandler parentForm.Disposed, close
                                            splash.Close()
                                            splash.Dispose()
                                        End Sub
            AddHandler parentForm.Shown, close
            AddHandler parentForm.Disposed, close
            splash.Show()
            splash.Refresh()
        End Sub

        ''' <summary>Shows a new form of formType, closing the one still open.</summary>
        Public Shared Sub ShowForm(formType As Type)
            CloseForm()
            current = DirectCast(Activator.CreateInstance(formType), Form)
            current.Show()
            current.Refresh()
        End Sub

        ''' <summary>Closes the form ShowForm showed, if it is still open.</summary>
        Public Shared Sub CloseForm()
            Dim form = current
            current = Nothing
            If form IsNot Nothing Then
                form.Close()
                form.Dispose()
            End If
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraWaitForm

    ''' <summary>Base of a form shown while a report runs.</summary>
    Public Class WaitForm
        Inherits Form
    End Class

End Namespace
