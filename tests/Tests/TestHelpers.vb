Imports System.IO
Imports System.Reflection
Imports ThesesAssistDrawer
Imports WordStandIn
Imports Word = Microsoft.Office.Interop.Word

' Helpers the job tests share: a document in the Word stand-in with the drawer engine on it.
Friend Module TestHelpers

    Private ReadOnly dataDir As String = Path.Combine(Path.GetTempPath(), "tad_drawer_" & Guid.NewGuid.ToString("N"), "ThesesAssistDrawer", "1.0")

    ' The document (one paragraph a line, the stand-in's text format) opened in the Word stand-in, and the
    ' drawer engine made as the add-in makes it, past the licence gate.
    Friend Function Open(ParamArray lines() As String) As (mf As MainForm, doc As Word.Document)
        Dim app As New WdApplication
        Dim file = Path.Combine(Path.GetTempPath(), "tad_" & Guid.NewGuid.ToString("N") & ".txt")
        IO.File.WriteAllLines(file, lines)
        Dim doc = app.Documents.Open(file)
        Dim mf As New MainForm(AppDomain.CurrentDomain.BaseDirectory, dataDir, False, app, Nothing)
        mf.PrepareAddin()
        ' Its menus are the drawer's: it answers them as the drawer does, with no ribbon to refresh.
        SetMember(mf, "created4mRibbon", False)
        SetMember(mf, "created4mWordRibbon", False)
        Return (mf, doc)
    End Function

    Friend Function Member(o As Object, name As String) As Object
        Const flags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim p = o.GetType().GetProperty(name, flags)
        If p IsNot Nothing Then Return p.GetValue(o)
        Return o.GetType().GetField(name, flags).GetValue(o)
    End Function

    Friend Sub SetMember(mf As MainForm, name As String, value As Object)
        GetType(MainForm).GetField(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).SetValue(mf, value)
    End Sub

    ' Clicks a menu item or a drawer button; message boxes the job shows are answered OK.
    Friend Function Click(mf As MainForm, ParamArray names() As String) As Integer
        Return RunJob(Sub()
                          For Each n In names
                              Dim c = Member(mf, n)
                              If TypeOf c Is ToolStripItem Then
                                  DirectCast(c, ToolStripItem).PerformClick()
                              Else
                                  GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
                              End If
                          Next
                      End Sub).Count
    End Function

    ' Calls a routine of the engine (Private ones too); message boxes it shows are answered OK.
    Friend Function Run(mf As MainForm, name As String, ParamArray args() As Object) As Integer
        Return RunJob(Sub() GetType(MainForm).GetMethod(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).Invoke(mf, args)).Count
    End Function

    Friend Sub SelectText(doc As Word.Document, s As Integer, e As Integer)
        doc.Range(s, e).Select()
    End Sub

    Friend Function Paras(doc As Word.Document) As List(Of String)
        Return (From p As Word.Paragraph In doc.Content.Paragraphs Select p.Range.Text.TrimEnd(ChrW(13))).ToList
    End Function

    Friend Function StyleOf(doc As Word.Document, name As String) As Word.Style
        Return doc.Styles.Cast(Of Word.Style).First(Function(s) s.NameLocal = name)
    End Function

End Module
