' Word stand-in: the host window - the add-in's ribbon as plain buttons and menus above the document's text.
Imports System.Text.RegularExpressions

''' <summary>An add-in the host loads: started before the window opens, stopped at exit.</summary>
Public Interface IHostedAddIn
    Sub Start()
    Sub [Stop]()
    ''' <summary>Clicks the control of that id (or name) as a user would; False when there is none.</summary>
    Function Click(id As String) As Boolean
    ''' <summary>Shows the controls' state again after a command.</summary>
    Sub Sync()
End Interface

Public Class HostForm
    Inherits Form
    Public ReadOnly App As WdApplication
    Public AddIn As IHostedAddIn
    Public ReadOnly Tabs As New TabControl With {.Dock = DockStyle.Top, .Height = 150}
    Public Finished As Boolean
    Private ReadOnly view As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .HideSelection = False, .BackColor = Color.White}
    Private ReadOnly statusText As New ToolStripStatusLabel With {.Spring = True, .TextAlign = ContentAlignment.MiddleLeft}
    Private ReadOnly selText As New ToolStripStatusLabel
    Private ReadOnly timer As New Timer With {.Interval = 1000}
    Private starts As New List(Of Integer)
    Private savedText As String
    Private lastSel As Tuple(Of Integer, Integer)
    Private ReadOnly doc As WdDocument

    Public Sub New(app As WdApplication)
        Me.App = app
        doc = app.ActiveDoc
        savedText = doc.ToText
        Size = New Size(1100, 750)
        For Each n In {"Microsoft YaHei", "SimSun", "WenQuanYi Micro Hei", "Noto Sans CJK SC"}
            Using f As New Font(n, 9)
                If f.Name = n Then
                    Font = New Font(n, 9)
                    Exit For
                End If
            End Using
        Next
        Dim menu As New MenuStrip
        Dim file As New ToolStripMenuItem("文件")
        file.DropDownItems.Add(New ToolStripMenuItem("保存", Nothing, Sub() SaveDoc(), Keys.Control Or Keys.S))
        file.DropDownItems.Add(New ToolStripMenuItem("退出", Nothing, Sub() Close()))
        menu.Items.Add(file)
        Dim status As New StatusStrip
        status.Items.AddRange({statusText, selText})
        Controls.Add(view)
        Controls.Add(Tabs)
        Controls.Add(menu)
        Controls.Add(status)
        MainMenuStrip = menu
        AddHandler view.MouseUp, Sub() SyncSelection()
        AddHandler view.KeyUp, Sub() SyncSelection()
        AddHandler app.StatusChanged, Sub() statusText.Text = app.StatusText
        AddHandler timer.Tick, Sub() RefreshView()
        RefreshView()
    End Sub

    ''' <summary>A file beside the host program.</summary>
    Public Shared Function Beside(name As String) As String
        Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name)
    End Function

    Public Sub Log(msg As String)
        Console.Error.WriteLine(msg)
        statusText.Text = msg.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).FirstOrDefault
    End Sub

    Public Sub StartAddIn()
        Try
            AddIn.Start()
        Catch ex As Exception
            Log("加载项未能加载: " & If(TypeOf ex Is Reflection.TargetInvocationException, ex.InnerException, ex).ToString)
        End Try
    End Sub

    ''' <summary>A ribbon tab: a panel that holds one tool strip per group.</summary>
    Public Function AddTab(label As String) As FlowLayoutPanel
        Dim page As New TabPage(label)
        Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        page.Controls.Add(panel)
        Tabs.TabPages.Add(page)
        Return panel
    End Function

    Public Function AddGroup(panel As FlowLayoutPanel, label As String) As ToolStrip
        Dim strip As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = DockStyle.None, .AutoSize = True, .CanOverflow = False}
        strip.Items.Add(New ToolStripLabel("【" & label & "】"))
        panel.Controls.Add(strip)
        Return strip
    End Function

    ''' <summary>Every item of the ribbon, menus included.</summary>
    Public Iterator Function AllItems() As IEnumerable(Of ToolStripItem)
        For Each page As TabPage In Tabs.TabPages
            For Each strip As ToolStrip In page.Controls(0).Controls
                For Each it In ItemsOf(strip.Items)
                    Yield it
                Next
            Next
        Next
    End Function

    Private Iterator Function ItemsOf(items As ToolStripItemCollection) As IEnumerable(Of ToolStripItem)
        For Each it As ToolStripItem In items
            Yield it
            Dim dd = TryCast(it, ToolStripDropDownItem)
            If dd IsNot Nothing Then
                For Each c In ItemsOf(dd.DropDownItems)
                    Yield c
                Next
            End If
        Next
    End Function

    Public Shared Function Scaled(img As Image) As Image
        Return If(img Is Nothing, Nothing, New Bitmap(img, 16, 16))
    End Function

    ''' <summary>Runs a command of the ribbon; its errors are shown, not thrown, as Word does.</summary>
    Public Sub RunCommand(name As String, cmd As Action)
        Try
            cmd()
        Catch ex As Exception
            Log(name & ": " & If(TypeOf ex Is Reflection.TargetInvocationException, ex.InnerException, ex).Message)
        End Try
        AfterCommand()
    End Sub

    Public Sub AfterCommand()
        If AddIn IsNot Nothing Then AddIn.Sync()
        RefreshView()
    End Sub

    Public Sub RefreshView()
        Dim d = App.ActiveDoc
        If d Is Nothing Then
            view.Text = ""
            Return
        End If
        Text = d.Window.Caption
        Dim st As New List(Of Integer)
        Dim t = d.ToText(st)
        If t <> view.Text Then
            starts = st
            view.Text = t
            lastSel = Nothing
        End If
        Dim r = d.Window.Selection.R
        Dim sel = Tuple.Create(r.S, r.E)
        If r.St Is d.Main AndAlso Not sel.Equals(lastSel) Then
            lastSel = sel
            Dim a = ViewIndex(r.S), b = ViewIndex(r.E)
            view.Select(a, Math.Max(0, b - a))
            view.ScrollToCaret()
        End If
        selText.Text = "选定 " & r.S & "-" & r.E
    End Sub

    Private Function LineStarts() As List(Of Integer)
        Dim l As New List(Of Integer) From {0}
        Dim t = view.Text
        For i = 0 To t.Length - 1
            If t(i) = vbLf Then l.Add(i + 1)
        Next
        Return l
    End Function

    ''' <summary>How many characters at the line's start tell its style.</summary>
    Private Shared Function PrefixLen(line As String) As Integer
        Dim m = Regex.Match(line, "^\[[^\]]+\]")
        Return If(m.Success, m.Length, 0)
    End Function

    ''' <summary>Where a position of the view is in the main story: exact while the line has no markup before it.</summary>
    Private Function DocPos(index As Integer) As Integer
        Dim ls = LineStarts()
        Dim li = ls.FindLastIndex(Function(x) x <= index)
        If li >= starts.Count Then Return App.ActiveDoc.Main.Length - 1
        While li > 0 AndAlso starts(li) < 0
            li -= 1
        End While
        If starts(li) < 0 Then Return 0
        Dim line = view.Text.Substring(ls(li), If(li + 1 < ls.Count, ls(li + 1), view.Text.Length) - ls(li)).TrimEnd(vbCr(0), vbLf(0))
        Dim pre = PrefixLen(line)
        Dim col = Math.Min(index - ls(li), line.Length)
        Dim st = App.ActiveDoc.Main
        If col <= pre OrElse line.IndexOf("{"c, pre, col - pre) >= 0 OrElse line.StartsWith("|") Then Return starts(li)
        Return Math.Min(starts(li) + col - pre, st.ParEndAt(starts(li)))
    End Function

    Private Function ViewIndex(pos As Integer) As Integer
        Dim li = starts.FindLastIndex(Function(x) x >= 0 AndAlso x <= pos)
        If li < 0 Then Return 0
        Dim ls = LineStarts()
        If li >= ls.Count Then Return view.Text.Length
        Dim line = view.Text.Substring(ls(li), If(li + 1 < ls.Count, ls(li + 1), view.Text.Length) - ls(li)).TrimEnd(vbCr(0), vbLf(0))
        Dim pre = PrefixLen(line)
        Dim col = pos - starts(li)
        If line.StartsWith("|") OrElse pre + col > line.Length OrElse line.IndexOf("{"c, pre, col) >= 0 Then Return ls(li)
        Return ls(li) + pre + col
    End Function

    ''' <summary>The view's selection becomes the document's Selection.</summary>
    Private Sub SyncSelection()
        Dim d = App.ActiveDoc
        If d Is Nothing OrElse starts.Count = 0 Then Return
        Dim a = DocPos(view.SelectionStart)
        Dim b = If(view.SelectionLength = 0, a, DocPos(view.SelectionStart + view.SelectionLength))
        d.Window.Selection.SetRange(d.Main, Math.Min(a, b), Math.Max(a, b))
        lastSel = Tuple.Create(Math.Min(a, b), Math.Max(a, b))
        selText.Text = "选定 " & lastSel.Item1 & "-" & lastSel.Item2
    End Sub

    Private Sub SaveDoc()
        ' A document with no file path is left unsaved here without any message, where Word would
        ' open its Save As dialog to ask for a file name.
        If doc.FilePath = "" Then Return
        doc.SaveAsText(doc.FilePath)
        savedText = doc.ToText
        Log("已保存 " & doc.FilePath)
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        timer.Start()
        Dim clicks = Environment.GetEnvironmentVariable("WORD_STANDIN_CLICK")
        Dim secs = Environment.GetEnvironmentVariable("WORD_STANDIN_EXIT")
        If Not String.IsNullOrEmpty(secs) Then
            Dim t As New Timer With {.Interval = CInt(Double.Parse(secs, Globalization.CultureInfo.InvariantCulture) * 1000)}
            AddHandler t.Tick, Sub()
                                   t.Stop()
                                   Shot()
                                   Application.Exit()
                               End Sub
            t.Start()
        End If
        If AddIn IsNot Nothing AndAlso Not String.IsNullOrEmpty(clicks) Then
            Dim t As New Timer With {.Interval = 500}
            AddHandler t.Tick, Sub()
                                   t.Stop()
                                   For Each id In clicks.Split(","c)
                                       If Not AddIn.Click(id.Trim) Then Log("没有控件: " & id)
                                   Next
                               End Sub
            t.Start()
        End If
    End Sub

    ''' <summary>A picture of the screen for checks without a person (WORD_STANDIN_SHOT=file.png).</summary>
    Private Sub Shot()
        Dim path = Environment.GetEnvironmentVariable("WORD_STANDIN_SHOT")
        If String.IsNullOrEmpty(path) Then Return
        Try
            Dim b = Screen.PrimaryScreen.Bounds
            Using bmp As New Bitmap(b.Width, b.Height), g = Graphics.FromImage(bmp)
                g.CopyFromScreen(b.Location, Point.Empty, b.Size)
                bmp.Save(path, Imaging.ImageFormat.Png)
            End Using
        Catch ex As Exception
            Log("截图失败: " & ex.Message)
        End Try
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        MyBase.OnFormClosing(e)
        If Not e.Cancel Then Finish()
    End Sub

    ''' <summary>Word's exit: the document is saved back to its text file when it changed, then the add-in is stopped.</summary>
    Public Sub Finish()
        If Finished Then Return
        Finished = True
        timer.Stop()
        Try
            ' A changed document is written back without asking, where Word asks the user whether
            ' to save the changes before it closes.
            If doc.FilePath <> "" AndAlso doc.ToText <> savedText Then SaveDoc()
        Catch ex As Exception
            Log("保存失败: " & ex.Message)
        End Try
        If AddIn IsNot Nothing Then
            Try
                AddIn.Stop()
            Catch ex As Exception
                Log("加载项退出出错: " & ex.Message)
            End Try
        End If
    End Sub
End Class
