Imports System.Net
Imports System.Reflection
Imports System.Threading.Tasks

''' <summary>
''' Drives a shown frmMain as a user would. Under Mono a modal message box, input box or file dialog
''' is a Form in Application.OpenForms, so a timer answers it from Answers ("OK", or "Save|path" to
''' type a path or text first) and keeps its message in Messages; one with no answer left is closed.
''' </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected Shared ReadOnly Archive As String = Path.Combine(Application.StartupPath, "archive.txt")
    ' The tests' own files, and the folder the file dialogs open in. It holds no picture, since Mono's
    ' file dialog can deadlock on closing while it still draws thumbnails.
    Protected Shared ReadOnly Work As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "linkstats-tests")).FullName
    Protected ReadOnly Answers As New Queue(Of String)
    Protected ReadOnly Messages As New List(Of String)
    Protected ReadOnly Main As frmMain
    Private WithEvents dialogTimer As New Timer With {.Interval = 100}
    Private ReadOnly drawn As New HashSet(Of Form)

    Protected Sub New()
        File.Delete(Archive)
        Environment.CurrentDirectory = Work
        dialogTimer.Start()
        Main = New frmMain
        Main.Show()
        Application.DoEvents()
    End Sub

    Private Sub dialogTimer_Tick(sender As Object, e As EventArgs) Handles dialogTimer.Tick
        For Each dialog As Form In Application.OpenForms.Cast(Of Form).ToArray()
            ' A dialog is answered on the tick after it is first seen, once it has drawn itself.
            If Not dialog.Modal OrElse drawn.Add(dialog) Then Continue For
            Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            Messages.Add(If(text Is Nothing, dialog.Text, text.GetValue(dialog)))
            Dim answer() As String = If(Answers.Count > 0, Answers.Dequeue(), "").Split("|"c)
            For Each box As Control In dialog.Controls
                If answer.Length > 1 AndAlso (TypeOf box Is TextBox OrElse TypeOf box Is ComboBox) Then box.Text = answer(1)
            Next
            Dim button As Button = dialog.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = answer(0))
            If button Is Nothing Then dialog.Close() Else button.PerformClick()
        Next
    End Sub

    ''' <summary>Clicks a button after showing the tab page that holds it.</summary>
    Protected Sub Click(button As Button)
        ShowPage(button)
        button.PerformClick()
    End Sub

    Protected Sub ShowPage(control As Control)
        While Not TypeOf control Is TabPage
            control = control.Parent
        End While
        Main.tcTab.SelectedTab = control
        Application.DoEvents()
    End Sub

    ''' <summary>Loads a file of these lines through "Load file" and its file dialog.</summary>
    Protected Sub LoadFile(ParamArray lines() As String)
        Dim links As String = Path.Combine(Work, "links.txt")
        File.WriteAllLines(links, lines)
        Answers.Enqueue("Open|" & links)
        Click(Main.btnDataLoadFile)
        Messages.Remove("Open")
    End Sub

    Protected Shared ReadOnly Sample() As String = {
        "Visit http://www.alpha.com/guide.pdf and http://www.alpha.com/index.html today",
        "http://www.alpha.com/blog https://beta.co.uk/page https://beta.co.uk/news",
        "see http://gamma.org/ or ftp://files.alpha.com/readme.txt",
        "mail jane@alpha.com"}

    Protected Function Node(tv As TreeView, ParamArray path() As String) As TreeNode
        Dim nodes As TreeNodeCollection = tv.Nodes
        Dim found As TreeNode = Nothing
        For Each text As String In path
            found = nodes.Cast(Of TreeNode).First(Function(n) n.Text.StartsWith(text))
            nodes = found.Nodes
        Next
        Return found
    End Function

    Protected Sub Run(name As String, ParamArray args() As Object)
        GetType(frmMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, args)
    End Sub

    Protected Function Field(name As String) As Object
        Return GetType(frmMain).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Main)
    End Function

    ''' <summary>
    ''' Right-clicks the node as tv_MouseUp gets it and returns the texts of the menu items shown. The
    ''' menu's own loop runs no timer, so another thread has it hidden again.
    ''' </summary>
    Protected Function RightClick(node As TreeNode) As List(Of String)
        ShowPage(node.TreeView)
        node.EnsureVisible()
        Dim menu As ContextMenu = Field("mnuRightClick")
        Dim shown As Boolean = True
        Task.Run(Sub()
                     While shown
                         Threading.Thread.Sleep(200)
                         Main.BeginInvoke(Sub() CType(GetType(Menu).GetField("Wnd", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(menu), Control)?.Hide())
                     End While
                 End Sub)
        Run("tv_MouseUp", node.TreeView, New MouseEventArgs(MouseButtons.Right, 1, node.Bounds.X + 2, node.Bounds.Y + 2, 0))
        shown = False
        Return menu.MenuItems.Cast(Of MenuItem).Where(Function(m) m.Visible).Select(Function(m) m.Text).ToList()
    End Function

    ''' <summary>Right-clicks the node, then chooses the named item of the menu that shows.</summary>
    Protected Sub Choose(node As TreeNode, item As String)
        RightClick(node)
        CType(Field(item), MenuItem).PerformClick()
    End Sub

    ''' <summary>Writes an executable script that records its first argument for Recorded.</summary>
    Protected Shared Sub WriteRecorder(script As String)
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & script & ".tmp"" && mv """ & script & ".tmp"" """ & script & ".out""" & vbLf)
        Process.Start("chmod", "+x " & script).WaitForExit()
        File.Delete(script & ".out")
    End Sub

    ''' <summary>What the script recorded, waited for up to five seconds; Nothing if it never ran.</summary>
    Protected Shared Function Recorded(script As String) As String
        For i As Integer = 1 To 50
            If File.Exists(script & ".out") Then Return File.ReadAllText(script & ".out").Trim()
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function

    ''' <summary>Runs the action with a stand-in xdg-open on PATH and returns the target it was given.</summary>
    Protected Shared Function Opened(action As Action) As String
        Dim xdgOpen As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Work, "bin")).FullName, "xdg-open")
        WriteRecorder(xdgOpen)
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(Path.GetDirectoryName(xdgOpen) & ":") Then
            Environment.SetEnvironmentVariable("PATH", Path.GetDirectoryName(xdgOpen) & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
        action()
        Return Recorded(xdgOpen)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Main.Close()
        Main.Dispose()
        dialogTimer.Dispose()
    End Sub
End Class

''' <summary>Serves one page on 127.0.0.1 to the tests, at any path, until disposed.</summary>
Public Class PageServer
    Implements IDisposable

    Private ReadOnly listener As New HttpListener
    Public ReadOnly Url As String
    Public Requests As Integer

    Public Sub New(page As String)
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Url = "http://127.0.0.1:" & CType(probe.LocalEndpoint, IPEndPoint).Port & "/"
        probe.Stop()
        listener.Prefixes.Add(Url)
        listener.Start()
        Task.Run(Sub()
                     Try
                         While True
                             Dim context As HttpListenerContext = listener.GetContext()
                             Requests += 1
                             Dim body() As Byte = Text.Encoding.UTF8.GetBytes(page.Replace("{url}", Url))
                             context.Response.OutputStream.Write(body, 0, body.Length)
                             context.Response.Close()
                         End While
                     Catch ex As HttpListenerException
                     End Try
                 End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub
End Class
