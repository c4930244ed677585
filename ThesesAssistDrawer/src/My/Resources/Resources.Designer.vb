Namespace My.Resources
    
    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  返回此类使用的缓存 ResourceManager 实例。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ThesesAssistDrawer.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  使用此强类型资源类，为所有资源查找
        '''  重写当前线程的 CurrentUICulture 属性。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Aplipay() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Aplipay", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AppIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("AppIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property audioArrow() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("audioArrow", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property audioChimes() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("audioChimes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property audioShake() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("audioShake", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property audioTweet() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("audioTweet", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BatchInsert_CapTextPlaceHolder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BatchInsert_CapTextPlaceHolder", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BatchSelect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BatchSelect", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BatchSelect_CapNum() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BatchSelect_CapNum", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BatchSelect_RefNum() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BatchSelect_RefNum", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Blogger() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Blogger", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BM_Add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BM_Add", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BM_Management() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BM_Management", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BM_ShowList() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BM_ShowList", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ChatGPT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ChatGPT", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cms_contents() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cms_contents", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cms_para() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cms_para", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cms_sentence() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cms_sentence", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ContentsInsertTOC() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ContentsInsertTOC", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ContentsLockRange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ContentsLockRange", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ContentsShowRange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ContentsShowRange", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ContentsUnlockRange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ContentsUnlockRange", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ContinueToNumber() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ContinueToNumber", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copper_l_d0_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copper_l_d0_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copper_l_d0_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copper_l_d0_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copper_l_d3_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copper_l_d3_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copper_l_d3_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copper_l_d3_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copper_l_d6_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copper_l_d6_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copper_l_d6_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copper_l_d6_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copper_p_d0_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copper_p_d0_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copper_p_d0_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copper_p_d0_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copper_p_d3_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copper_p_d3_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copper_p_d3_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copper_p_d3_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copper_p_d6_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copper_p_d6_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copper_p_d6_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copper_p_d6_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CopyChapSecDownward() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CopyChapSecDownward", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CopyChapSecUpward() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CopyChapSecUpward", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Create() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Create", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DelFootNote_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DelFootNote_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EditRefs_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditRefs_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EditRefsCancel_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditRefsCancel_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EditRefsEndNote_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditRefsEndNote_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EditRefsNoNew_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditRefsNoNew_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EditRefsNoNewCancel_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditRefsNoNewCancel_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fields_Action() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fields_Action", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fields_Convert2Text() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fields_Convert2Text", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fields_Lock() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fields_Lock", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fields_LockCaption() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fields_LockCaption", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fields_ShowCode() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fields_ShowCode", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fields_ShowResult() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fields_ShowResult", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fields_Unlock() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fields_Unlock", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fields_UnlockCaption() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fields_UnlockCaption", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fields_Update() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fields_Update", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fields_UpdateCaption() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fields_UpdateCaption", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fig_AdjustHeight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fig_AdjustHeight", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fig_AdjustSize() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fig_AdjustSize", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fig_AdjustWidth() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fig_AdjustWidth", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fig_ImportSize() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fig_ImportSize", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fig_LockAspect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fig_LockAspect", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fig_PasteAndAdjust() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fig_PasteAndAdjust", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fig_SameHeight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fig_SameHeight", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fig_SameScale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fig_SameScale", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fig_SameSize() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fig_SameSize", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fig_SameWidth() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fig_SameWidth", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fig_SelectAllFig() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fig_SelectAllFig", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fig_ShowFig() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fig_ShowFig", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fig_ShowFigBorder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fig_ShowFigBorder", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fig_UnlockAspect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fig_UnlockAspect", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property follow_douyin() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("follow_douyin", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property follow_kuaishou() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("follow_kuaishou", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property follow_shipinhao() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("follow_shipinhao", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property follow_zhihu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("follow_zhihu", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Footer_PageNum() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Footer_PageNum", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Footer_PageTotal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Footer_PageTotal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Format() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Format", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Format_CapUpdate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Format_CapUpdate", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Format_Regulate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Format_Regulate", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Format_TocUpdate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Format_TocUpdate", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Format_Update() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Format_Update", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Format_UpdReg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Format_UpdReg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gold_l_d0_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gold_l_d0_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gold_l_d0_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gold_l_d0_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gold_l_d3_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gold_l_d3_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gold_l_d3_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gold_l_d3_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gold_l_d6_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gold_l_d6_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gold_l_d6_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gold_l_d6_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gold_p_d0_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gold_p_d0_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gold_p_d0_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gold_p_d0_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gold_p_d3_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gold_p_d3_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gold_p_d3_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gold_p_d3_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gold_p_d6_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gold_p_d6_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gold_p_d6_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gold_p_d6_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Header_AppendixHead1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Header_AppendixHead1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Header_AppendixHeadSwitch() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Header_AppendixHeadSwitch", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Header_Heading1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Header_Heading1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Header_HeadingSwitch() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Header_HeadingSwitch", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HeadingNumLvl1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeadingNumLvl1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HeadingNumLvl2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeadingNumLvl2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HeadingNumLvl3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeadingNumLvl3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HeadingNumLvl4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeadingNumLvl4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HeadingNumLvl5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeadingNumLvl5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HeadingNumLvl6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeadingNumLvl6", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HeadingNumLvl7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeadingNumLvl7", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HeadingNumLvl8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeadingNumLvl8", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HeadingNumLvl9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeadingNumLvl9", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HeadingNumLvlN() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeadingNumLvlN", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HeadingNumStyleArabic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeadingNumStyleArabic", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HeadingNumStyleChinese() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeadingNumStyleChinese", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hitprize_183vip() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("hitprize_183vip", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hitprize_20000vip() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("hitprize_20000vip", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hitprize_365vip() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("hitprize_365vip", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hitprize_500rmb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("hitprize_500rmb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hitprize_50rmb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("hitprize_50rmb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hitprize_5rmb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("hitprize_5rmb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hitprize_730vip() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("hitprize_730vip", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hitprize_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("hitprize_bg", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property horiline_bottom() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("horiline_bottom", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property horiline_none() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("horiline_none", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property horiline_top() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("horiline_top", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property horiline_top_bottom() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("horiline_top_bottom", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ingot_copper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ingot_copper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ingot_gold() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ingot_gold", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ingot_silver() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ingot_silver", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property InsertFootNote_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("InsertFootNote_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lenovo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lenovo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MyCommerce_LOGO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MyCommerce_LOGO", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NavSelect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NavSelect", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NavSelectOff() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NavSelectOff", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Notes_NoteJump() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Notes_NoteJump", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint1_l_d0_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint1_l_d0_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint1_l_d0_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint1_l_d0_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint1_l_d3_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint1_l_d3_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint1_l_d3_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint1_l_d3_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint1_l_d6_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint1_l_d6_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint1_l_d6_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint1_l_d6_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint1_p_d0_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint1_p_d0_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint1_p_d0_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint1_p_d0_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint1_p_d3_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint1_p_d3_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint1_p_d3_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint1_p_d3_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint1_p_d6_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint1_p_d6_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint1_p_d6_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint1_p_d6_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint2_l_d0_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint2_l_d0_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint2_l_d0_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint2_l_d0_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint2_l_d3_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint2_l_d3_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint2_l_d3_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint2_l_d3_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint2_l_d6_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint2_l_d6_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint2_l_d6_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint2_l_d6_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint2_p_d0_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint2_p_d0_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint2_p_d0_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint2_p_d0_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint2_p_d3_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint2_p_d3_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint2_p_d3_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint2_p_d3_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint2_p_d6_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint2_p_d6_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paint2_p_d6_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paint2_p_d6_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_BottomLine() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_BottomLine", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_BottomLineDel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_BottomLineDel", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_CircledNum() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_CircledNum", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_ClearNum() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_ClearNum", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_ClearPara() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_ClearPara", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_Convert2Normal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_Convert2Normal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_CopyPara() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_CopyPara", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_CopyParaAndSign() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_CopyParaAndSign", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_DelConsecEmptyParas() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_DelConsecEmptyParas", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_DelConsecSpaces() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_DelConsecSpaces", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_DelEmptyParas() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_DelEmptyParas", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_DelSpaces() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_DelSpaces", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_Indent() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_Indent", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_InsertParaSign4Replace() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_InsertParaSign4Replace", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_MarkSame() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_MarkSame", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_PasteAndClear() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_PasteAndClear", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_SelectNum() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_SelectNum", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_SelectNumPara() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_SelectNumPara", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_SelectPara() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_SelectPara", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_SelectParaAndSign() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_SelectParaAndSign", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_SelectParaSimilarStyle() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_SelectParaSimilarStyle", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_TopLine() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_TopLine", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_TopLineDel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_TopLineDel", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Para_Visible() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Para_Visible", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PayPal_LOGO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PayPal_LOGO", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PrizeRule_rmb5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrizeRule_rmb5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PrizeRule_rmb50() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrizeRule_rmb50", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PrizeRule_rmb500() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrizeRule_rmb500", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PrizeRule_vip183() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrizeRule_vip183", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PrizeRule_vip20000() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrizeRule_vip20000", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PrizeRule_vip365() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrizeRule_vip365", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PrizeRule_vip730() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrizeRule_vip730", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pws_icon_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pws_icon_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property qrcode() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("qrcode", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property QRcode_parepare() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("QRcode_parepare", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property qrcode_qq() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("qrcode_qq", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property qrcode_support() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("qrcode_support", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RecordLoc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RecordLoc", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_ConsecBookmark() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_ConsecBookmark", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_ConsecMerge() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_ConsecMerge", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_ConsecUnMerge() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_ConsecUnMerge", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_ConsecUpdate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_ConsecUpdate", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_DelRefs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_DelRefs", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_MediaTypeLbl() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_MediaTypeLbl", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_RefCRStyle1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_RefCRStyle1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_RefCRStyle2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_RefCRStyle2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_RefCRStyle3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_RefCRStyle3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_RefCRStyle4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_RefCRStyle4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_RefFormatComplex() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_RefFormatComplex", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_RefFormatSimple() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_RefFormatSimple", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_RefTypeLbl() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_RefTypeLbl", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_RegulateRefCR() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_RegulateRefCR", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_ReturnRefCRLoc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_ReturnRefCRLoc", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_SameRefAddSuffix() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_SameRefAddSuffix", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_SameRefDelSuffix() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_SameRefDelSuffix", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_SameRefMerge() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_SameRefMerge", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_SameRefMergeNoDel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_SameRefMergeNoDel", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_SelectAll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_SelectAll", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Refs_SortRefs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refs_SortRefs", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RegSky_LOGO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RegSky_LOGO", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RestartAtOne() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RestartAtOne", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ReturnLoc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ReturnLoc", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ReturnRef() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ReturnRef", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectChapSec() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SelectChapSec", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Selected() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Selected", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Selected_ChatAI() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Selected_ChatAI", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Selected_XiaoWeiAI() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Selected_XiaoWeiAI", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ShareBank_buynow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShareBank_buynow", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property silver_l_d0_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("silver_l_d0_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property silver_l_d0_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("silver_l_d0_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property silver_l_d3_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("silver_l_d3_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property silver_l_d3_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("silver_l_d3_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property silver_l_d6_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("silver_l_d6_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property silver_l_d6_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("silver_l_d6_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property silver_p_d0_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("silver_p_d0_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property silver_p_d0_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("silver_p_d0_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property silver_p_d3_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("silver_p_d3_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property silver_p_d3_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("silver_p_d3_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property silver_p_d6_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("silver_p_d6_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property silver_p_d6_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("silver_p_d6_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Style() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Style", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Style_Add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Style_Add", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Style_Clear() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Style_Clear", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Style_Delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Style_Delete", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Tab_Convert2ThreeLine() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tab_Convert2ThreeLine", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Tab_PasteData() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tab_PasteData", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Tab_SelectAllTabs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tab_SelectAllTabs", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Tab_TabCapConti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tab_TabCapConti", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Tab_ThreeLineTable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tab_ThreeLineTable", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tmk_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tmk_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TopMost_Set() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TopMost_Set", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TopMost_Unset() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TopMost_Unset", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property QuateVia_LOGO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("QuateVia_LOGO", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UserLoggedIn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UserLoggedIn", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property UserLoggedOut() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UserLoggedOut", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property vip_copper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vip_copper", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property vip_gold() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vip_gold", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property vip_silver() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vip_silver", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property vip_wood() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vip_wood", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WildcardSearch() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WildcardSearch", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wood_l_d0_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wood_l_d0_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wood_l_d0_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wood_l_d0_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wood_l_d3_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wood_l_d3_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wood_l_d3_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wood_l_d3_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wood_l_d6_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wood_l_d6_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wood_l_d6_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wood_l_d6_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wood_p_d0_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wood_p_d0_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wood_p_d0_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wood_p_d0_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wood_p_d3_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wood_p_d3_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wood_p_d3_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wood_p_d3_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wood_p_d6_c() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wood_p_d6_c", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wood_p_d6_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wood_p_d6_o", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property word_cross_ref() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("word_cross_ref", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WordRibbonHook() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WordRibbonHook", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WordRibbonUnhook() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WordRibbonUnhook", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wps_cross_ref() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wps_cross_ref", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property YouTube() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("YouTube", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_cha_chong() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_cha_chong", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_CheckBox_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_CheckBox_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_create() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_create", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_equ_cap() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_equ_cap", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_equ_cap_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_equ_cap_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_fig_cap() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_fig_cap", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_fig_cap_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_fig_cap_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_gai_chong() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_gai_chong", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_InsRef_word16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_InsRef_word16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_InsRef_word32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_InsRef_word32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_InsRef_wps16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_InsRef_wps16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_InsRef_wps32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_InsRef_wps32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_main_func() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_main_func", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_multi_fig_layout() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_multi_fig_layout", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_multi_fig_layout_separate_cap() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_multi_fig_layout_separate_cap", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_multi_fig_layout_separate_cap_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_multi_fig_layout_separate_cap_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_multi_fig_layout_share_cap() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_multi_fig_layout_share_cap", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_multi_fig_layout_share_cap_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_multi_fig_layout_share_cap_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_open_folder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_open_folder", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_page_edit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_page_edit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_page_landscape() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_page_landscape", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_page_layout() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_page_layout", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_page_orientation() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_page_orientation", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_page_portrait() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_page_portrait", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_quick_cap() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_quick_cap", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_quick_cap_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_quick_cap_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_RecInsRef_word16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_RecInsRef_word16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_RecInsRef_word32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_RecInsRef_word32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_RecInsRef_wps16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_RecInsRef_wps16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_RecInsRef_wps32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_RecInsRef_wps32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_RecRef_word16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_RecRef_word16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_RecRef_word32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_RecRef_word32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_RecRef_wps16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_RecRef_wps16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_RecRef_wps32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_RecRef_wps32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_rotate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_rotate", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_save() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_save", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_SelInsRng_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_SelInsRng_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_SelInsRng_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_SelInsRng_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_set_up() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_set_up", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_switch() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_switch", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_switch_cells() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_switch_cells", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_switch_cells_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_switch_cells_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_switch_columns() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_switch_columns", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_switch_columns_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_switch_columns_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_switch_rows() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_switch_rows", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_switch_rows_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_switch_rows_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_tab_cap() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_tab_cap", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_tab_cap_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_tab_cap_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_templates() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_templates", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property z_three_line_table() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z_three_line_table", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
