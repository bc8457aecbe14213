Imports System.IO
Imports System.Reflection
Imports System.Threading

' Forms, the engine and the working directory are shared by the whole process.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program as a user starts it: its own frmMain, shown on a thread of its own (so the
''' default form instances are new), in a working directory of the test's.
''' </summary>
Module Program

    Function NewDirectory() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "simRD-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>
    ''' The program's default form instances of the calling thread.
    ''' </summary>
    ReadOnly Property Forms() As Global.simRD.My.MyProject.MyForms
        Get
            Return Global.simRD.My.MyProject.Forms
        End Get
    End Property

    Sub Run(ByVal body As Action(Of frmMain), Optional ByVal workDir As String = Nothing)
        If workDir Is Nothing Then workDir = NewDirectory()
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    Directory.SetCurrentDirectory(workDir)
                                    Dim f As frmMain = Forms.frmMain
                                    f.Show()
                                    Application.DoEvents()
                                    body(f)
                                    ' Closing frmMain frees the engine; no other form is left on screen.
                                    For Each o As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                        o.Close()
                                    Next
                                Catch ex As Exception
                                    failure = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    ''' <summary>
    ''' Answers the next modal dialog of this thread: act gets the dialog once it is up.
    ''' </summary>
    Sub OnDialog(ByVal act As Action(Of Form))
        Dim tm As New System.Windows.Forms.Timer()
        tm.Interval = 50
        AddHandler tm.Tick, Sub()
                                For Each d As Form In Application.OpenForms
                                    If d.Modal AndAlso d.Visible Then
                                        tm.Stop()
                                        act(d)
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ''' <summary>
    ''' Raises a control's event as the user's action does, through its protected On... method.
    ''' </summary>
    Sub Raise(ByVal ctl As Control, ByVal name As String, ByVal e As EventArgs)
        ctl.GetType().GetMethod("On" & name, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Type() {e.GetType()}, Nothing).Invoke(ctl, New Object() {e})
    End Sub

    Sub Mouse(ByVal ctl As Control, ByVal name As String, ByVal x As Integer, ByVal y As Integer)
        Raise(ctl, name, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    ''' <summary>
    ''' The colour the screen shows at a point of the control.
    ''' </summary>
    Function OnScreen(ByVal ctl As Control, ByVal x As Integer, ByVal y As Integer) As Color
        Using b As New Bitmap(1, 1)
            Using g As Graphics = Graphics.FromImage(b)
                g.CopyFromScreen(ctl.PointToScreen(New Point(x, y)), Point.Empty, b.Size)
            End Using
            Return b.GetPixel(0, 0)
        End Using
    End Function

    Function Pixel(ByVal pic As PictureBox, ByVal x As Integer, ByVal y As Integer) As Color
        Return CType(pic.Image, Bitmap).GetPixel(x, y)
    End Function

End Module
