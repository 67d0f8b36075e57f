Imports System.Threading
Imports System.Xml

' Drives FrmMain as a user does: set the folder box, click the buttons, answer the dialogs.
<TestFixture, Apartment(ApartmentState.STA)>
Public Class FrmMainTests
    ''' <summary>
    ''' The form under test; a new one is built for each test in OpenForm and disposed in CloseForm.
    ''' </summary>
    Private Form As FrmMain
    Private Folder As String

    <SetUp>
    Public Sub OpenForm()
        ' Each test gets its own empty folder under the temp path, so files written by one test
        ' never reach another; CloseForm deletes it recursively.
        Folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Folder)
        Form = New FrmMain()
        Form.Show()
        ' Pumps pending messages so the form's startup handlers have run before any test reads its
        ' text boxes.
        Application.DoEvents()
    End Sub

    <TearDown>
    Public Sub CloseForm()
        Form.Dispose()
        Directory.Delete(Folder, True)
    End Sub

    ' The first open form other than FrmMain: the folder dialog or the message box.
    Private Function Dialog() As Form
        ' Application.OpenForms also holds FrmMain itself, so it is skipped; returns Nothing while
        ' no dialog is open.
        For Each Open As Form In Application.OpenForms
            If Open IsNot Form Then Return Open
        Next
        Return Nothing
    End Function

    ' Runs Click while a timer answers the dialog that it opens with Answer.
    Private Sub AnswerDialog(ByVal Click As Button, ByVal Answer As Action(Of Form))
        Dim Answered As Boolean = False
        ' A Windows Forms timer ticks on the UI thread, and it keeps ticking inside a modal
        ' dialog's message loop, which is how Answer reaches a dialog that blocks PerformClick.
        Dim Look As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler Look.Tick, Sub()
                                  Dim Shown As Form = Dialog()
                                  ' The timer keeps firing after the answer, so the Answered flag
                                  ' lets Answer run only once even if another dialog opens later.
                                  If Shown IsNot Nothing AndAlso Not Answered Then
                                      Answered = True
                                      Answer(Shown)
                                  End If
                              End Sub
        Look.Start()
        ' Returns only after any modal dialog the click opens is closed, unless the handler shows
        ' it later.
        Click.PerformClick()
        ' Covers dialogs shown after the click returns: messages are pumped every 10 ms for up to
        ' 30 seconds, and the assertion below fails if nothing appeared by then.
        Dim Deadline As Date = Now.AddSeconds(30)
        Do Until Answered OrElse Now > Deadline
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Look.Dispose()
        Assert.That(Answered, "no dialog was shown")
    End Sub

    ' Clicks 开始升级 and returns the status bar as it stood while 升级完成！ was open, and whether
    ' 开始升级 came back on before that box was answered.
    Private Function Upgrade() As (Bar As String, ButtonEnabledEarly As Boolean)
        Dim Result As (Bar As String, ButtonEnabledEarly As Boolean) = (Nothing, False)
        Dim Answered As Boolean = False
        ' Records whether Button1 turns enabled again while the completion box is still
        ' unanswered.
        Dim Watch As EventHandler = Sub() If Form.Button1.Enabled AndAlso Not Answered Then Result.ButtonEnabledEarly = True
        AddHandler Form.Button1.EnabledChanged, Watch
        AnswerDialog(Form.Button1, Sub(Box)
                                       ' The status text is read before Close, so it is what the
                                       ' user saw while the box was open.
                                       Result.Bar = Form.TxtBar.Text
                                       Box.Close()
                                       Answered = True
                                   End Sub)
        RemoveHandler Form.Button1.EnabledChanged, Watch
        Return Result
    End Function

    <Test>
    Public Sub StartShowsVersionAndDefaultFolder()
        StringAssert.IsMatch("^深维全能信息采集软件－任务文件升级器 V\d+(\.\d+)+$", Form.Text)
        Assert.That(Form.FilePath.Text, [Is].EqualTo(Application.StartupPath & "\TaskList"))
        Assert.That(Form.TxtBar.Text, [Is].EqualTo("就绪"))
    End Sub

    <Test>
    Public Sub BrowseCancelKeepsFolderAndOkTakesTheChosenOne()
        Dim Before As String = Form.FilePath.Text
        AnswerDialog(Form.Button2, Sub(Browser) Browser.Controls.OfType(Of Button)().First(Function(B) B.Text = "Cancel").PerformClick())
        Assert.That(Form.FilePath.Text, [Is].EqualTo(Before))

        AnswerDialog(Form.Button2, Sub(Browser)
                                       Dim Tree As TreeView = Browser.Controls.OfType(Of TreeView)().First()
                                       Tree.SelectedNode = Tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(N) N.Text = "Personal")
                                       Browser.Controls.OfType(Of Button)().First(Function(B) B.Text = "OK").PerformClick()
                                   End Sub)
        Assert.That(Form.FilePath.Text, [Is].EqualTo(Environment.GetFolderPath(Environment.SpecialFolder.Personal)))
    End Sub

    <Test>
    Public Sub UpgradeRewritesOldFilesAndReportsEachFile()
        Dim Old As String = Path.Combine(Folder, "old.xml")
        ' Version 1.0 with two InfoList nodes, one empty; both should gain IfSaveDownPicAdd set to
        ' False.
        File.WriteAllText(Old, "<Task Version=""1.0""><InfoList><Name>a</Name></InfoList><InfoList /></Task>")
        Directory.CreateDirectory(Path.Combine(Folder, "sub"))
        Dim Current As String = Path.Combine(Folder, "sub", "current.xml")
        Dim CurrentText As String = "<Task Version=""1.6.1""><InfoList /></Task>"
        File.WriteAllText(Current, CurrentText)
        ' Malformed XML with an upper-case extension: it must still be picked up and reported as
        ' 失败, while notes.txt must not be listed at all.
        File.WriteAllText(Path.Combine(Folder, "broken.XML"), "<Task Version=""1.0"">")
        File.WriteAllText(Path.Combine(Folder, "notes.txt"), "<Task Version=""1.0"" />")

        Form.FilePath.Text = Folder
        Upgrade()

        ' Keys are the file names after the last backslash; ToDictionary throws on a repeated
        ' name, so this also checks that each file is listed once.
        Dim Rows = Form.ListView1.Items.Cast(Of ListViewItem)().ToDictionary(
            Function(Row) Row.Text.Substring(Row.Text.LastIndexOf("\") + 1), Function(Row) Row.SubItems(1).Text)
        Assert.That(Rows, [Is].EquivalentTo(New Dictionary(Of String, String) From {
            {"old.xml", "成功"}, {"current.xml", "正常"}, {"broken.XML", "失败"}}))
        ' One file in each outcome: old.xml upgraded, broken.XML failed, sub\current.xml already
        ' current.
        Assert.That(Form.TxtBar.Text, [Is].EqualTo("成功升级 1 个任务,失败 1 个任务,正常 1 个任务"))
        Assert.That(Form.Button1.Enabled)

        Dim Upgraded As New XmlDocument
        Upgraded.Load(Old)
        Assert.That(Upgraded.SelectSingleNode("Task/@Version").Value, [Is].EqualTo("1.6.1"))
        ' The ?. yields Nothing for an InfoList without the new node, which would make the
        ' comparison below fail.
        Dim Added = Upgraded.SelectNodes("Task/InfoList").Cast(Of XmlNode)().Select(Function(Info) Info.SelectSingleNode("IfSaveDownPicAdd")?.InnerText)
        Assert.That(Added, [Is].EqualTo({"False", "False"}))
        ' A file already at 1.6.1 must stay unchanged, character for character.
        Assert.That(File.ReadAllText(Current), [Is].EqualTo(CurrentText))
    End Sub

    <Test>
    Public Sub UnreadableFolderShowsTheError()
        ' A folder that does not exist, so reading the task file directory fails.
        Form.FilePath.Text = Path.Combine(Folder, "missing")
        Dim Outcome = Upgrade()
        Assert.That(Outcome.Bar, [Is].EqualTo("读取任务文件目录失败！"))
        Assert.That(Outcome.ButtonEnabledEarly, [Is].False, "开始升级 came back before the scan ended")
        Assert.That(Form.ListView1.Items.Count, [Is].EqualTo(0))
    End Sub
End Class
