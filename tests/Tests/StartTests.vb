Imports System.IO
Imports Xunit

''' <summary>
''' 抽屉的启动：首次运行的默认设置经 InitProps 读入、保存后再读仍在；启动后连上 Word 替身。
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' 首次运行会扫描数据文件夹的同级文件夹以迁移旧设置，故每次用新的两级目录。
    ''' </summary>
    Private Shared Function NewDataDir() As String
        ' The GUID folder contains only the ThesesAssistDrawer folder. The sibling scan from the
        ' "1.0" data folder therefore finds nothing left by other runs or tests.
        Return Path.Combine(Path.GetTempPath(), "tad_start_" & Guid.NewGuid().ToString("N"), "ThesesAssistDrawer", "1.0")
    End Function

    <Fact>
    Public Sub FirstRunDefaultsLoadAndSurviveSaveAndReload()
        Dim dir = NewDataDir()
        ' The same folder is passed as both of the first two arguments, with no Word application.
        ' Construction alone is expected to create the settings file and load first-run defaults.
        Using mf As New ThesesAssistDrawer.MainForm(dir, dir, False, Nothing, Nothing)
            Assert.True(File.Exists(Path.Combine(dir, "mru_tad.xdat")))
            Assert.Equal(12D, mf.PicSize.width)
            Assert.True(mf.LockAspectOn)
            ' Member reads private properties or fields by reflection. These counts pin how many
            ' default ThesisTemplateSetups and PlanetWheelSetups the first run creates.
            Assert.Equal(4, CType(Member(mf, "ThesisTemplateSetups"), IList).Count)
            Assert.Equal(5, CType(Member(mf, "PlanetWheelSetups"), IList).Count)
            mf.PicSize.width = 15.5D
            mf.DrawerMat = 3
            mf.LockAspectOn = False
            ' The second MainForm on the same folder must read back the three values changed here.
            mf.DisposeAddin()
        End Using
        Using mf As New ThesesAssistDrawer.MainForm(dir, dir, False, Nothing, Nothing)
            Assert.Equal(15.5D, mf.PicSize.width)
            Assert.Equal(3, mf.DrawerMat)
            Assert.False(mf.LockAspectOn)
            ' The reload keeps the edited values, and the first thesis template still has its
            ' default caption.
            Assert.Equal("学位论文（理工类）", CType(Member(mf, "ThesisTemplateSetups"), IList)(0).caption)
        End Using
    End Sub

    ''' <summary>
    ''' 旧版设置并入新默认值时，新默认值里已没有的元素与属性被略过，其余照旧值写入。
    ''' </summary>
    <Fact>
    Public Sub OlderSettingsMergeSkipsWhatTheDefaultsDropped()
        Dim prev = XElement.Parse("<mru><Old a=""1""><x>1</x></Old><PicSize gone=""1"" w=""15""><width>15.5</width></PicSize></mru>")
        Dim cur = XElement.Parse("<mru><PicSize w=""12""><width>12</width></PicSize></mru>")
        ' The merge routine is private, so it is found by reflection and invoked on an Mru created
        ' without running any constructor.
        Dim merge = GetType(ThesesAssistDrawer.Mru).GetMethod("InitMruXElemWithPrevRecur", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        merge.Invoke(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(ThesesAssistDrawer.Mru)), {prev, cur})
        ' Example: width 12 in cur becomes 15.5 from prev, and attribute w becomes 15. Old is
        ' absent from cur and is not added, and neither is the gone attribute.
        Assert.Equal("15.5", cur.Element("PicSize").Element("width").Value)
        Assert.Equal("15", cur.Element("PicSize").Attribute("w").Value)
        Assert.Null(cur.Element("Old"))
    End Sub

    <Fact>
    Public Sub StartAttachesToStandInWord()
        Dim doc = Path.Combine(Path.GetTempPath(), "tad_start_" & Guid.NewGuid().ToString("N") & ".txt")
        File.WriteAllText(doc, "绪论" & vbLf & "正文。" & vbLf)
        Dim app As New WordStandIn.WdApplication
        app.Documents.Open(CObj(doc))
        Dim dir = NewDataDir()
        Using mf As New ThesesAssistDrawer.MainForm(dir, dir, False, app, Nothing)
            mf.PrepareAddin()
            Assert.Same(app, Member(mf, "_wdObj"))
            ' Once attached, the engine holds the localized style names, and it has created its
            ' setup form.
            Assert.Equal("标题 1", CType(Member(mf, "snHeading"), String())(0))
            Assert.Equal("正文", Member(mf, "snNormalUser"))
            Assert.NotNull(Member(mf, "setUpForm"))
            mf.DisposeAddin()
        End Using
    End Sub
End Class
