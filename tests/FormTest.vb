Imports System.Reflection

''' <summary>
''' Each test gets a data folder of its own (Mono reads the local application data folder from
''' XDG_DATA_HOME), the program's main form as My.MyApplication opens it (its default instance), and
''' standard output caught. Message boxes that the program shows are noted by title and closed.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected ReadOnly DataHome As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Protected ReadOnly Output As New IO.StringWriter
    Protected ReadOnly Boxes As New List(Of String)
    Private ReadOnly StdOut As IO.TextWriter = Console.Out
    Private WithEvents Closer As New Timer With {.Interval = 50, .Enabled = True}

    Protected Sub New()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", DataHome)
        Console.SetOut(Output)
    End Sub

    Protected Shared Function OpenMain() As Global.GarnoNia.GarnoNia
        Dim f As Global.GarnoNia.GarnoNia = Global.GarnoNia.My.MyProject.Forms.GarnoNia
        f.Show()
        Return f
    End Function

    ''' <summary>Raises a control's event as Windows Forms does, through its protected On... method.</summary>
    Protected Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {e})
    End Sub

    ''' <summary>Double-clicks the birthday box, types a date and leaves the box, as a user does.</summary>
    Protected Shared Sub EnterBirthDay(ByVal f As Global.GarnoNia.GarnoNia, ByVal text As String)
        f.MTxtBirthDay.Focus()
        Raise(f.MTxtBirthDay, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        f.MTxtBirthDay.Text = text
        f.SelectNextControl(f.MTxtBirthDay, True, True, True, True)
    End Sub

    ''' <summary>Runs the message loop for the given time.</summary>
    Protected Shared Sub Pump(ByVal milliseconds As Integer)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Private Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
            Boxes.Add(box.Text)
            box.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        Closer.Dispose()
        Console.SetOut(StdOut)
        If IO.Directory.Exists(DataHome) Then IO.Directory.Delete(DataHome, True)
    End Sub

End Class
