Imports System.Windows.Forms
Imports System.Xml
Imports sysIO = System.IO

Partial Public Class Mru
    'Do not use System.Collections.Generic.List to implement mruQue. 
    'Not to use generic Dictionary to store key-value pairs as the order of such stored key-value pairs is of an unpredictable order, i.e., not ordered by the order of entry. 
    'So to have to use system defined Queue class instead.
    Public Property mruQue As Generic.Queue(Of ValuePair)
    Public Property mruXElem As Xml.Linq.XElement
    Private mruXPath As String
    Private mruCount As Integer
    Private userTScaptions As List(Of String)

    ''' <summary>
    ''' mruItemCount is the list capacity. AddMenuItems indexes drop-down slots up to mruItemCount -
    ''' 1, so the menu passed to it needs at least that many items.
    ''' </summary>
    Public Sub New(xmlPath As String, mruItemCount As Int32)
        Me.mruXPath = xmlPath
        Me.mruCount = mruItemCount
        Me.mruQue = New Queue(Of ValuePair)

        Me.InitVars()
        Me.InitMruXElem() 'Initialize the MruXElem variable

        PopulateMruQue()
    End Sub

    '1. Add a new MRU menu item
    '   During this time if the MRU is full then delete the 1st item and then add the new one at the end.
    '2. Update the MRU drop down items to match the MRU queue
    Public Sub AddMenuItems(newFileName As String, mnuItem As ToolStripMenuItem)
        ' Nothing changes when CheckForUniqueItem returns False, so a file already in the list is
        ' neither added again nor moved.
        Dim newValuePair As ValuePair = New ValuePair
        Dim menuItemToCheck, curMenuItem As ToolStripMenuItem
        Dim itemIndex As Integer
        Dim v As ValuePair

        'Perform this only when newFileName doesn't exist in the MRU list
        If CheckForUniqueItem(newFileName, mnuItem) Then
            newValuePair.Name = newFileName
            newValuePair.State = 1 'represents enabled state

            ' Both the menu checks and the queue states are cleared first, so that afterwards only
            ' the new entry is checked and each State still matches its Checked value.
            Call UncheckAllMruDropDownItems(mnuItem)
            Call UncheckAllMruQueStates()

            'Add fileName to the end of the MRU queue
            If mruQue.Count < mruCount Then
                'Add fileName to the end of the MRU queue
                mruQue.Enqueue(newValuePair)

                'Add fileName to the end of the MRU drop down item list
                menuItemToCheck = DirectCast(mnuItem.DropDownItems(mruQue.Count - 1), ToolStripMenuItem)
                ' After Enqueue, Count - 1 is the new entry's slot. For example, with 2 files
                ' already listed, the new one fills drop-down item 2.
                With menuItemToCheck
                    .Text = newValuePair.Name
                    .Checked = True
                    .Enabled = True
                    .Visible = True
                End With
            Else
                'Add fileName to the end of the MRU queue after deleting the 1st item

                'Update all the MRU drop down items after deleting the 1st drop down item
                itemIndex = 0
                ' When the queue is full, dropping the oldest entry before adding keeps Count at
                ' mruCount. For example, with capacity 4, A B C D plus E becomes B C D E.
                mruQue.Dequeue()
                mruQue.Enqueue(newValuePair)
                ' Every slot's text is rewritten because each entry moves up one position after
                ' the dequeue.
                For Each v In mruQue
                    With mnuItem.DropDownItems(itemIndex)
                        .Text = v.Name
                    End With
                    itemIndex += 1
                Next

                'Check the last item in the drop down list
                curMenuItem = DirectCast(mnuItem.DropDownItems(mruCount - 1), ToolStripMenuItem)
                ' When the list is full, the newest file is always in the last slot.
                curMenuItem.Checked = True
            End If
        End If
    End Sub

    Public Sub UncheckAllMruDropDownItems(mnuItem As ToolStripMenuItem)
        Dim menuItem As ToolStripMenuItem

        ' The loop variable is typed ToolStripMenuItem, so any other kind of drop-down item, such
        ' as a separator, raises InvalidCastException.
        For Each menuItem In mnuItem.DropDownItems
            menuItem.Checked = False
        Next
    End Sub

    '   In the mruQue queue set the state value of all elements to a value of 0, such that all the State values are in sync with the CheckStatus values of the MRU drop down items
    Public Sub UncheckAllMruQueStates()
        Dim index As Integer = 0
        Dim v As ValuePair

        'Uncheck the states of all the elements in the MRU queue
        For Each v In mruQue
            v.State = 0
            index += 1
        Next
    End Sub

    Public Sub UpdateMruXmlFileUserSkinIgnoreCursor(bIgnore As Boolean)
        ' Element returns Nothing when the name is missing, so each updater needs its element to
        ' exist already, or it throws NullReferenceException. The Boolean is stored as its text
        ' form.
        _mruXElem.Element("UserSkinIgnoreCursor").Value = bIgnore
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileUserSkinLoc(x As Int32, y As Int32)
        ' Both coordinates are set before a single save, so the file always holds a matching pair.
        _mruXElem.Element("UserSkinLocX").Value = x
        _mruXElem.Element("UserSkinLocY").Value = y
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileUserSkinPath(userSkinPath As String)
        _mruXElem.Element("UserSkinPath").Value = userSkinPath
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileUserSkinAudioPath(userSkinAudioPath As String)
        _mruXElem.Element("UserSkinAudioPath").Value = userSkinAudioPath
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileWpsVersion(wpsVersion As Boolean)
        _mruXElem.Element("WpsVersion").Value = wpsVersion
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileEmailRC(emailRC As String)
        _mruXElem.Element("EmailRC").Value = emailRC
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileEmailTC(emailTC As String)
        _mruXElem.Element("EmailTC").Value = emailTC
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileSerialNum(serialNum As String)
        _mruXElem.Element("SerialNumber").Value = serialNum
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileTadId(tadId As String)
        _mruXElem.Element("TadId").Value = tadId
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileRegTime(regTime As String)
        _mruXElem.Element("RegTime").Value = regTime
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFilePurchPeriod(purchPeriod As Int32)
        _mruXElem.Element("PurchPeriod").Value = purchPeriod
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileSuppressTrialNotify(suppressTrialNotify As Boolean)
        _mruXElem.Element("SuppressTrialNotify").Value = suppressTrialNotify
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileMisc(misc As String)
        _mruXElem.Element("Miscellaneous").Value = misc
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileFnsbW(fnsbw As String)
        _mruXElem.Element("FnSBW").Value = fnsbw
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileFnsbX(fnsbx As String)
        _mruXElem.Element("FnSBX").Value = fnsbx
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileCountLeft(countLeft As Decimal)
        _mruXElem.Element("CountLeft").Value = countLeft
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileRefFormatSimplified(rfs As Boolean)
        _mruXElem.Element("RefFormatSimplified").Value = rfs
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileNavSelectOn(nso As Boolean)
        _mruXElem.Element("NavSelectOn").Value = nso
        Call MruSave(mruXPath)
    End Sub

    Public Sub UpdateMruXmlFileLockAspectOn(lao As Boolean)
        _mruXElem.Element("LockAspectOn").Value = lao
        Call MruSave(mruXPath)
    End Sub

    Friend Sub UpdateMruXmlFileRSCount(ByVal rsCount As Integer)
        _mruXElem.Element("RSCount").Value = rsCount
        Call MruSave(mruXPath)
    End Sub

    '2010-12-12
    '<Updated for a vsto 2010 solution and a Mru-revision>
    Friend Sub UpdateMruXmlFileFigureSize(picSize As PictureSize, _
                                          bChangePicHeight As Boolean, bChangePicWidth As Boolean, bAutoChangePicSize As Boolean)
        ' height and width are child elements of PicSize, not attributes.
        With _mruXElem.Element("PicSize")
            .Element("height").Value = picSize.height
            .Element("width").Value = picSize.width
        End With
        With _mruXElem
            .Element("ChangePicHeight").Value = bChangePicHeight
            .Element("ChangePicWidth").Value = bChangePicWidth
            .Element("AutoChangePicSize").Value = bAutoChangePicSize
        End With
        ' One save after all the fields are set writes the figure settings together.
        Call MruSave(mruXPath)
    End Sub

    '2010-11-21
    '<Choice & updated for a vsto 2010 solution and a Mru-revision>
    Friend Sub UpdateMruXmlFileThreeLineTab(tlt As ThreeLineTable)
        ' thinRowNum and thinWidth must exist under ThreeLineTab in the settings file, or these
        ' assignments throw.
        With _mruXElem.Element("ThreeLineTab")
            .Element("rowCnt").Value = tlt.rowCnt
            .Element("colCnt").Value = tlt.colCnt
            '2012-11-17
            .Element("thinRowNum").Value = tlt.thinRowNum
            '2012-11-17
            .Element("thinWidth").Value = tlt.thinWidth
            .Element("thickWidth").Value = tlt.thickWidth
        End With
        Call MruSave(mruXPath)
    End Sub

    '2010-11-21
    '<Choice & updated for a vsto 2010 solution and a Mru-revision>
    Friend Sub UpdateMruXmlFileParaDelSpaces(ds As ParaDelSpaces)
        With _mruXElem.Element("ParaDelSpaces")
            .Element("halfWidthSpace").Value = ds.halfWidthSpace
            .Element("fullWidthSpace").Value = ds.fullWidthSpace
            .Element("nonBreakSpace").Value = ds.nonBreakSpace
        End With
        Call MruSave(mruXPath)
    End Sub

    '2010-11-21
    '<Copy(for new) & updated for a vsto 2010 solution and a Mru-revision>
    Friend Sub UpdateMruXmlFileParaClear(pac As ParaClear)
        With _mruXElem.Element("ParaClear")
            .Element("space").Value = pac.space
            .Element("emptyPara").Value = pac.emptyPara
            .Element("punc").Value = pac.punc
            .Element("alphaNumeric").Value = pac.alphaNumeric
        End With
        Call MruSave(mruXPath)
    End Sub

    '2010-11-21
    '<Choice & updated for a vsto 2010 solution and a Mru-revision>
    Friend Sub UpdateMruXmlFileCircleNum(cn As CircleNum)
        ' seqName is stored alongside the flags, so the numbering style and the sequence name stay
        ' together in the file.
        With _mruXElem.Element("CircleNum")
            .Element("num").Value = cn.num
            .Element("superScript").Value = cn.superScript
            .Element("autoIncre").Value = cn.autoIncre
            .Element("noNum").Value = cn.noNum
            .Element("seqField").Value = cn.seqField
            .Element("seqName").Value = cn.seqName
        End With
        Call MruSave(mruXPath)
    End Sub

    '2011-05-10
    Friend Sub UpdateMruXmlFileUserSkinSettings _
        (userSkinScale As Decimal, userSkinOpacity As Decimal, _
          userSkinPath As String, userSkinAudioPath As String)
        ' Decimals are written in the current culture's number format, so reading them back needs
        ' the same culture. This call also sets UserSkinPath and UserSkinAudioPath, the same
        ' elements written by their single-value updaters.
        _mruXElem.Element("UserSkinScale").Value = userSkinScale
        _mruXElem.Element("UserSkinOpacity").Value = userSkinOpacity
        _mruXElem.Element("UserSkinPath").Value = userSkinPath
        _mruXElem.Element("UserSkinAudioPath").Value = userSkinAudioPath
        Call MruSave(mruXPath)
    End Sub

    '2014/05/30
    Public Sub UpdateMruXmlFileRSHeadingNames(ByRef hns As List(Of String))
        ' Unlike the other updaters, this one does not call MruSave.
        Dim rsHns As Xml.Linq.XElement
        rsHns = _mruXElem.Element("RSHeadingNames")
        ' The old names are removed before the new ones are added, so the element mirrors hns in
        ' order. An empty list leaves RSHeadingNames with no children.
        rsHns.RemoveNodes()
        Dim hn As String
        For Each hn In hns
            Dim n As Xml.Linq.XElement
            n = New Xml.Linq.XElement("HN", hn)
            rsHns.Add(n)
        Next
    End Sub

    '2013-02-19
    'Write the thesis template setups into the MRU xml element
    Private Sub UpdateMruXmlFileThesisTemplateSetups(ByRef thesisTemplateSetups As List(Of TemplateSetup))
        Dim xelemOfTemplateSetups As Xml.Linq.XElement
        xelemOfTemplateSetups = _mruXElem.Element("ThesisTemplateSetups")
        ' Existing setups are cleared so the list replaces them rather than appending. This method
        ' also does not call MruSave.
        xelemOfTemplateSetups.RemoveNodes()
        Dim xelemOfTemplateSetup As Xml.Linq.XElement
        Dim templateItem As TemplateSetup
        For Each templateItem In thesisTemplateSetups
            xelemOfTemplateSetup = CreateXElem4ThesisTemplateSetup(templateItem)
            xelemOfTemplateSetups.Add(xelemOfTemplateSetup)
        Next
    End Sub

End Class
