Imports System.Collections.Concurrent
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every test body on one thread that owns all forms and the WinForms synchronization
''' context, so BackgroundWorker events come back to the thread the test pumps.
''' </summary>
Friend Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly uiThread As Thread = StartUiThread()

    Private Function StartUiThread() As Thread
        Dim t As New Thread(Sub()
                                SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
                                For Each item As Action In work.GetConsumingEnumerable()
                                    item()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    Public Sub Run(ByVal body As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        Using done As New ManualResetEventSlim()
            work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ExceptionDispatchInfo.Capture(ex)
                         Finally
                             For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                 f.Dispose()
                             Next
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    Public Sub PumpUntil(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 30)
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        Do Until condition()
            If Date.Now > deadline Then Throw New TimeoutException("condition not met within " & seconds & " s")
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Runs answer on the UI thread once a form of type T is open (for modal dialogs).</summary>
    Public Sub WhenOpen(Of T As Form)(ByVal answer As Action(Of T))
        WhenOpen(Function(f) TypeOf f Is T, Sub(f) answer(DirectCast(f, T)))
    End Sub

    Public Sub WhenOpen(ByVal match As Func(Of Form, Boolean), ByVal answer As Action(Of Form))
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Visible AndAlso match(o))
                                   If f IsNot Nothing Then
                                       timer.Dispose()
                                       answer(f)
                                   End If
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers a file dialog when it opens: types fileName and saves, or cancels when it is Nothing.</summary>
    Public Sub AnswerFileDialog(ByVal dialog As FileDialog, ByVal fileName As String)
        WhenOpen(Function(f) f.Text = dialog.Title,
                 Sub(f)
                     Dim field = Function(name As String) GetType(FileDialog).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog)
                     If fileName Is Nothing Then
                         DirectCast(field("cancelButton"), Button).PerformClick()
                     Else
                         DirectCast(field("fileNameComboBox"), ComboBox).Text = fileName
                         DirectCast(field("openSaveButton"), Button).PerformClick()
                     End If
                 End Sub)
    End Sub

    ''' <summary>The tool strip item a stand-in control made for a ribbon, menu or navigation item.</summary>
    Public Function FindItem(ByVal root As Control, ByVal name As String) As ToolStripItem
        Dim strip As ToolStrip = TryCast(root, ToolStrip)
        If strip IsNot Nothing Then
            Dim found As ToolStripItem = FindItem(strip.Items, name)
            If found IsNot Nothing Then Return found
        End If
        For Each child As Control In root.Controls
            Dim found As ToolStripItem = FindItem(child, name)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Private Function FindItem(ByVal items As ToolStripItemCollection, ByVal name As String) As ToolStripItem
        For Each item As ToolStripItem In items
            If item.Name = name Then Return item
            Dim dropDown As ToolStripDropDownItem = TryCast(item, ToolStripDropDownItem)
            If dropDown IsNot Nothing Then
                Dim found As ToolStripItem = FindItem(dropDown.DropDownItems, name)
                If found IsNot Nothing Then Return found
            End If
        Next
        Return Nothing
    End Function
End Module
