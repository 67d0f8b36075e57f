' Upgrades task XML files under a chosen folder tree on a background thread and lists each file's
' outcome. The start button saves the folder, resets the three counters and starts a thread that
' walks directories recursively and hands every .xml file to ReadXml. ReadXml upgrades version
' "1.0" files and counts each file as upgraded, current or failed. All UI updates go through
' AddItem, whose completion call shows the totals and re-enables the start button.
Imports System.Threading
Imports System.Xml

Public Class FrmMain
    Private T As Thread     '查找任务子线程
    Private SuccessCount As Integer    '成功次数
    Private FailCount As Integer    '失败次数
    Private CurrentCount As Integer    '已是当前版本
    Private TaskFilePath As String

    Public Delegate Sub AddItemCallback(ByVal ItemType As Integer, ByVal Str1 As String, ByVal Str2 As String)
    ''' <summary>
    ''' ItemType 1 adds a row (Str1 path, Str2 status), 2 shows the completion summary, 3 puts Str1
    ''' in the status bar; other values do nothing.
    ''' </summary>
    Private Sub AddItem(ByVal ItemType As Integer, ByVal Str1 As String, ByVal Str2 As String)
        '查找任务线程控制UI调用方法
        If Me.ListView1.InvokeRequired = True Then
            ' Invoke blocks the worker until the UI thread has run this same method, where
            ' InvokeRequired is then false.
            Me.Invoke(New AddItemCallback(AddressOf AddItem), New Object() {ItemType, Str1, Str2})
        Else
            Select Case ItemType
                Case 1
                    Dim Lst As ListViewItem = Me.ListView1.Items.Add(Str1, 0)
                    Lst.SubItems.Add(Str2)
                Case 2
                    MessageBox.Show("升级完成！", "完成", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Button1.Enabled = True
                    ' Go makes this call last, so the counters are final when read.
                    Me.TxtBar.Text = "成功升级 " & SuccessCount & " 个任务,失败 " & FailCount & " 个任务,正常 " & CurrentCount & " 个任务"
                    Me.Show()
                Case 3
                    Me.TxtBar.Text = Str1
            End Select
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Using FileDialog As New FolderBrowserDialog
            FileDialog.ShowNewFolderButton = True
            FileDialog.Description = "请选择任务文件夹"
            FileDialog.SelectedPath = Application.StartupPath & "\TaskList"
            If FileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                FilePath.Text = FileDialog.SelectedPath
            End If
        End Using
    End Sub

    '窗体加载
    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = Text & " V" & Application.ProductVersion
        FilePath.Text = Application.StartupPath & "\TaskList"
    End Sub

    '开始升级
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Stays disabled until AddItem reports completion, so a second scan cannot reset the
        ' counters mid-run.
        Button1.Enabled = False
        ' The path is copied here on the UI thread so the worker never reads the text box.
        TaskFilePath = FilePath.Text
        SuccessCount = 0
        FailCount = 0
        CurrentCount = 0
        T = New Thread(AddressOf Go)
        T.Name = "TaskUpdateT"
        T.IsBackground = True
        T.Start()
    End Sub

    '遍历文件并处理
    Private Sub Go()
        ListFiles(TaskFilePath, True)
        AddItem(2, "完成", "完成")
    End Sub

    '将配置添加到任务文件
    Private Sub ReadXml(ByVal fileName As String)
        Try
            Dim xmlDoc As New XmlDocument
            Dim xmlVersion As String
            Dim xmlNode As XmlNode
            Dim i As Integer
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(fileName)
            ' The root must be named Task; otherwise xmlNode is Nothing, the next line throws and
            ' the file counts as failed, as does a missing Version attribute.
            xmlNode = xmlDoc.SelectSingleNode("Task")
            xmlVersion = xmlNode.Attributes("Version").InnerText
            ' Only exactly "1.0" is changed; a saved file then reads "1.6.1" and counts as current
            ' on a later run.
            If xmlVersion = "1.0" Then
                xmlNode.Attributes("Version").InnerText = "1.6.1"
                ' Each InfoList under the root gets one IfSaveDownPicAdd element set to False, so
                ' three InfoList nodes gain three elements.
                Dim xmlList As XmlNodeList = xmlDoc.SelectNodes("Task/InfoList")
                For i = 0 To xmlList.Count - 1
                    Dim xmlElem As XmlElement
                    xmlElem = xmlDoc.CreateElement("IfSaveDownPicAdd")
                    xmlElem.InnerText = "False"
                    xmlList.Item(i).AppendChild(xmlElem)
                Next
                xmlDoc.Save(fileName)
                SuccessCount += 1
                AddItem(1, fileName, "成功")
            Else
                CurrentCount += 1
                AddItem(1, fileName, "正常")
            End If
        Catch ex As Exception
            FailCount += 1
            AddItem(1, fileName, "失败")
        End Try
    End Sub

    '遍历目录
    Private Sub ListFiles(ByVal DirPath As String, ByVal SubFolders As Boolean)
        Try
            Dim DirInfo As New System.IO.DirectoryInfo(DirPath)
            Dim FileItem As System.IO.FileInfo
            For Each FileItem In DirInfo.GetFiles()
                ' Lowercasing with a "*" prefix makes "Task.XML" match "*.xml".
                Dim Fileex As String = LCase("*" & System.IO.Path.GetExtension(FileItem.FullName))
                If Fileex = "*.xml" Then
                    ReadXml(System.IO.Path.GetDirectoryName(FileItem.FullName) & "\" & FileItem.Name)
                End If
            Next
            If SubFolders = True Then
                Dim Filedir As System.IO.DirectoryInfo
                For Each Filedir In DirInfo.GetDirectories
                    ' An exception in a subfolder is caught inside that call, so the parent still
                    ' goes on to its other subfolders.
                    ListFiles(Filedir.FullName, True)
                Next
            End If
        Catch ex As Exception
            AddItem(3, "读取任务文件目录失败！", 0)
        End Try
    End Sub

    Private Sub ToolStripStatusLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.Click
        Process.Start("http://www.dalvabex.example")
    End Sub
End Class
