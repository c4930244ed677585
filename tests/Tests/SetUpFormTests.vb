Imports System.IO
Imports ThesesAssistDrawer
Imports Xunit

''' <summary>
''' Each test opens the settings form on a new engine and reads saved values back from the store's
''' file.
''' </summary>
Public Class SetUpFormTests

    ''' <summary>
    ''' The drawer engine as the add-in creates it, with the stand-in Word and a new settings store in a
    ''' temporary data folder (first run: the store holds the defaults); the test starts behind the licence gate.
    ''' </summary>
    Private Shared Sub WithSetupForm(test As Action(Of MainForm, Func(Of Form)))
        ' The application gets one document before the engine is built around it.
        Dim app As Microsoft.Office.Interop.Word.Application = New WordStandIn.WdApplication()
        app.Documents.Add()
        ' The store looks for an older version's file in the folders beside its own, so it gets a folder of its own.
        Dim root = Path.Combine(Path.GetTempPath(), "TadSetUpFormTest" & Guid.NewGuid().ToString("N"))
        Dim dataDir = Path.Combine(root, "data")
        Directory.CreateDirectory(dataDir)
        ' PrepareAddin runs before any test body reads the settings form.
        Dim mf As New MainForm(AppDomain.CurrentDomain.BaseDirectory, dataDir, False, app, Nothing)
        Try
            mf.PrepareAddin()
            ' The form is fetched through reflection, shown, and given a message pump, so it is
            ' settled before its controls are read.
            Dim open = Function()
                           Dim sf = DirectCast(Member(mf, "setUpForm"), Form)
                           sf.Show()
                           Application.DoEvents()
                           Return sf
                       End Function
            test(mf, open)
        Finally
            ' The whole root is deleted, so the folder beside the data folder goes too.
            mf.Dispose()
            Directory.Delete(root, True)
        End Try
    End Sub

    Private Shared Function Stored(mf As MainForm, name As String) As String
        Dim path = CStr(Member(Member(mf, "mruObj"), "mruXPath"))
        ' A fresh Mru opened over the saved file returns what was written to disk, not the
        ' engine's copy in memory.
        Return New Mru(path, 1).mruXElem.Element(name).Value
    End Function

    Private Shared Function Ctrl(Of T)(sf As Form, name As String) As T
        Return DirectCast(Member(sf, name), T)
    End Function

    <Fact>
    Public Sub OkSavesTheChangeAndCancelKeepsTheOldValue()
        WithSetupForm(
            Sub(mf, open)
                Dim sf = open()
                Dim was = CBool(Stored(mf, "AutoCaption"))
                Assert.Equal(was, Ctrl(Of CheckBox)(sf, "chkAutoCaption").Checked)
                Ctrl(Of CheckBox)(sf, "chkAutoCaption").Checked = Not was
                ' OK must hide the form and save the flipped value.
                Ctrl(Of Button)(sf, "btnOK").PerformClick()
                Assert.False(sf.Visible)
                Assert.Equal(Not was, CBool(Stored(mf, "AutoCaption")))

                sf = open()
                Assert.Equal(Not was, Ctrl(Of CheckBox)(sf, "chkAutoCaption").Checked)
                Ctrl(Of CheckBox)(sf, "chkAutoCaption").Checked = was
                ' Cancel must keep the saved value, and reopening must show the saved value, not
                ' the cancelled edit.
                Ctrl(Of Button)(sf, "btnCancel").PerformClick()
                Assert.Equal(Not was, CBool(Stored(mf, "AutoCaption")))
                Assert.Equal(Not was, Ctrl(Of CheckBox)(open(), "chkAutoCaption").Checked)
            End Sub)
    End Sub

    <Fact>
    Public Sub DefaultsRestoreTheFirstRunValues()
        WithSetupForm(
            Sub(mf, open)
                Dim sf = open()
                Dim chk = Ctrl(Of CheckBox)(sf, "chkAutoCaption")
                Dim nud = Ctrl(Of NumericUpDown)(sf, "nudMfFmPopupPixels")
                Dim chk0 = chk.Checked, nud0 = nud.Value
                chk.Checked = Not chk0
                nud.Value = If(nud0 < nud.Maximum, nud0 + 1, nud0 - 1)
                Dim nud1 = nud.Value
                ' Restoring the first tab resets the checkbox but leaves the numeric value, so
                ' that value belongs to another tab. Only the full default restores it.
                Ctrl(Of TabControl)(sf, "TabControl1").SelectedIndex = 0
                Ctrl(Of Button)(sf, "btnDefaultThisTabPage").PerformClick()
                Assert.Equal(chk0, chk.Checked)
                Assert.Equal(nud1, nud.Value)
                Ctrl(Of Button)(sf, "btnDefault").PerformClick()
                Assert.Equal(nud0, nud.Value)
                ' Nothing was saved, so the stored value is still the first-run one.
                Ctrl(Of Button)(sf, "btnCancel").PerformClick()
                Assert.Equal(chk0, CBool(Stored(mf, "AutoCaption")))
            End Sub)
    End Sub
End Class
