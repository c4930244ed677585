Imports System.Xml.Linq

Imports ThesesAssistDrawer.Globals
Imports ThesesAssistDrawer.ReadWriteFileModule
Imports ThesesAssistDrawer.ModProcedures

Partial Public Class Mru

#Region "App Settings XElement Methods"
    'For use in saving App Settings
    Private Function CreateXElem4ThesisFootNotes(ByRef tfn As ModTypeDef.ThesisFootNotes) As XElement
        With tfn
            ' Children are written in argument order, and their names make up the saved layout.
            ' Boolean fields are written as "true" or "false".
            CreateXElem4ThesisFootNotes = New XElement("ThesisFootNotes",
                  New XElement("FnIndent", .fnIndent),
                  New XElement("FnSepIndent", .fnSepIndent),
                  New XElement("NumberStyle", .numberStyle),
                  New XElement("NumberRule", .numberRule),
                  New XElement("FnSBV", .fnSBV),
                  New XElement("FnSBU", .fnSBU),
                  New XElement("FontName", .fontName),
                  New XElement("FontSizeNormal", .fontSizeNormal),
                  New XElement("SuperScriptNormal", .superScriptNormal),
                  New XElement("FontSizeFootnote", .fontSizeFootnote),
                  New XElement("SuperScriptFootnote", .superScriptFootnote),
                  New XElement("CircleColor", .circleColor),
                  New XElement("NumberColor", .numberColor),
                  New XElement("NumberDisplay", .numberDisplay),
                  New XElement("MoveRight", .moveRight),
                  New XElement("MoveDown", .moveDown),
                  New XElement("Shrink2Digits", .shrink2Digits),
                  New XElement("Shrink3Digits", .shrink3Digits),
                  New XElement("ShrinkCircle", .shrinkCircle),
                  New XElement("Inverse", .inverse),
                  New XElement("LargeCircle", .largeCircle),
                  New XElement("LongCircle", .longCircle),
                  New XElement("DoubleCircle", .doubleCircle),
                  New XElement("FillTens", .fillTens),
                  New XElement("FillHundreds", .fillHundreds),
                  New XElement("BoldCircle", .boldCircle),
                  New XElement("BoldNormal", .boldNormal),
                  New XElement("SuperScriptLoc", .superScriptLoc))
        End With
    End Function

    ''' <summary>
    ''' Writes the cross-reference options as a ThesisCrossRefs element, one child per field.
    ''' </summary>
    Private Function CreateXElem4ThesisCrossRefs(ByRef tcr As ModTypeDef.ThesisCrossRefs) As XElement
        With tcr
            CreateXElem4ThesisCrossRefs = New XElement("ThesisCrossRefs",
                 New XElement("AutoInsertRef", .autoInsertRef),
                 New XElement("FormatSettings", .formatSettings),
                 New XElement("FigCapCRheadText", .figCapCRheadText),
                 New XElement("FigCapCRendText", .figCapCRendText),
                 New XElement("TabCapCRheadText", .tabCapCRheadText),
                 New XElement("TabCapCRendText", .tabCapCRendText),
                 New XElement("EquCapCRheadText", .equCapCRheadText),
                 New XElement("EquCapCRendText", .equCapCRendText))
        End With
    End Function

    ''' <summary>
    ''' Writes the reference list options as a ThesisRefs element, one child per field.
    ''' </summary>
    Private Function CreateXElem4ThesisRefs(ByRef tr As ModTypeDef.ThesisRefs) As XElement
        With tr
            CreateXElem4ThesisRefs = New XElement("ThesisRefs",
                 New XElement("RefStyleNormal", .refStyleNormal),
                 New XElement("RefListPara", .refListPara),
                 New XElement("AutoMergeConsecRefs", .autoMergeConsecRefs),
                 New XElement("AutoPopRefTypeOptions", .autoPopRefTypeOptions))
        End With
    End Function

    Private Function CreateXElem4ThreeLineTabSetup(ByRef threeLineTab As ModTypeDef.ThreeLineTable) As XElement
        With threeLineTab
            ' These element names start in lower case, unlike the other settings sections.
            CreateXElem4ThreeLineTabSetup = New XElement("ThreeLineTab",
                 New XElement("rowCnt", .rowCnt),
                 New XElement("colCnt", .colCnt),
                 New XElement("thinRowNum", .thinRowNum),
                 New XElement("thinWidth", .thinWidth),
                 New XElement("thickWidth", .thickWidth))
        End With
    End Function
#End Region


#Region "Initialize Planet Wheel Setups for Insert Planetary Wheel"
    ''' <summary>
    ''' All five wheel setups share the same size, orientation, colours and visibility defaults.
    ''' Only the type name and the number of default commands differ.
    ''' </summary>
    Friend Sub InitSetupVars4SixPlanetsWheel(ByRef pwSetup As ModTypeDef.PlanetWheelSetup)
        With pwSetup
            'Set initial values for six planet wheel 
            .wheelTypeName = My.Resources.TadStrings.mruPW6
            .planetSize = 33 'default starting value(average picture of planets for this number)
            .planetOrient = 0 'default starting value = no change initially displayed
            .orbitSize = 95 'default size for six planets to deiplay all in image
            ' ToArgb stores the colour as an Integer, so it is saved as a plain number.
            .planetColor = Drawing.Color.Blue.ToArgb
            .orbitColor = Drawing.Color.Blue.ToArgb
            .showLetter = True
            .showOrbit = True
            ' A new list replaces any commands already held, so the defaults are not appended to
            ' old entries.
            .listSCkeys = New List(Of String())
            'now add list of default six whorl commands
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand1, "{}", "1"})
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand2, "{}", "1"})
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand3, "{}", "1"})
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand4, "{}", "1"})
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand5, "{}", "1"})
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand6, "{}", "1"})
        End With
    End Sub
    Friend Sub InitSetupVars4FivePlanetsWheel(ByRef pwSetup As ModTypeDef.PlanetWheelSetup)
        With pwSetup
            'Set initial values for five planet wheel 
            .wheelTypeName = My.Resources.TadStrings.mruPW5
            .planetSize = 33 'default starting value(average picture of planets for this number)
            .planetOrient = 0 'default starting value = no change initially displayed
            .orbitSize = 95 'default size to deiplay all planets in image
            .planetColor = Drawing.Color.Blue.ToArgb
            .orbitColor = Drawing.Color.Blue.ToArgb
            .showLetter = True
            .showOrbit = True
            .listSCkeys = New List(Of String())
            'now add list of default five whorl commands
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand1, "{}", "1"})
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand2, "{}", "1"})
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand3, "{}", "1"})
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand4, "{}", "1"})
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand5, "{}", "1"})
        End With
    End Sub
    Friend Sub InitSetupVars4FourPlanetsWheel(ByRef pwSetup As ModTypeDef.PlanetWheelSetup)
        With pwSetup
            'Set initial values for four planets wheel 
            .wheelTypeName = My.Resources.TadStrings.mruPW4
            .planetSize = 33 'default starting value(average picture of planets for this number)
            .planetOrient = 0 'default starting value = no change initially displayed
            .orbitSize = 95 'default size to deiplay all planets in image
            .planetColor = Drawing.Color.Blue.ToArgb
            .orbitColor = Drawing.Color.Blue.ToArgb
            .showLetter = True
            .showOrbit = True
            .listSCkeys = New List(Of String())
            'now add list of default four whorl commands
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand1, "{}", "1"})
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand2, "{}", "1"})
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand3, "{}", "1"})
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand4, "{}", "1"})
        End With
    End Sub
    Friend Sub InitSetupVars4ThreePlanetsWheel(ByRef pwSetup As ModTypeDef.PlanetWheelSetup)
        With pwSetup
            'Set initial values for three planet wheel 
            .wheelTypeName = My.Resources.TadStrings.mruPW3
            .planetSize = 33 'default starting value(average picture of planets for this number)
            .planetOrient = 0 'default starting value = no change initially displayed
            .orbitSize = 95 'default size to deiplay all planets in image
            .planetColor = Drawing.Color.Blue.ToArgb
            .orbitColor = Drawing.Color.Blue.ToArgb
            .showLetter = True
            .showOrbit = True
            .listSCkeys = New List(Of String())
            'now add list of default three whorl commands
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand1, "{}", "1"})
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand2, "{}", "1"})
            .listSCkeys.Add({My.Resources.TadStrings.mruCommand3, "{}", "1"})
        End With
    End Sub
    Friend Sub InitSetupVars4TwoPlanetsWheel(ByRef pwSetup As ModTypeDef.PlanetWheelSetup)
        With pwSetup
            'Set initial values for two planet wheel 
            .wheelTypeName = My.Resources.TadStrings.mruPW2
            .planetSize = 33 'default starting value(average picture of planets for this number)
            .planetOrient = 0 'default starting value = no change initially displayed
            .orbitSize = 95 'default size to deiplay all planets in image
            .planetColor = Drawing.Color.Blue.ToArgb
            .orbitColor = Drawing.Color.Blue.ToArgb
            .showLetter = True
            .showOrbit = True
            .listSCkeys = New List(Of String())
            'now add list of default copy and paste commands
            .listSCkeys.Add({My.Resources.TadStrings.mruCommandCopy, "{Ctrl+C}", "1"})
            .listSCkeys.Add({My.Resources.TadStrings.mruCommandPaste, "{Ctrl+V}", "1"})
        End With
    End Sub
#End Region


    Private Function CreateXElem4PlanetWheelSetup(ByRef pwSetup As ModTypeDef.PlanetWheelSetup) As XElement
        With pwSetup
            CreateXElem4PlanetWheelSetup =
                New XElement("PlanetWheelSetup",
                New XAttribute("WheelTypeName", .wheelTypeName),
                New XElement("PlanetSize", .planetSize),
                New XElement("PlanetOrient", .planetOrient),
                New XElement("OrbitSize", .orbitSize),
                New XElement("PlanetColor", .planetColor),
                New XElement("OrbitColor", .orbitColor),
                New XElement("ShowLetter", .showLetter),
                New XElement("ShowOrbit", .showOrbit),
                CreateXElem4SCkeysList(.listSCkeys)
            )
        End With
    End Function

    ''' <summary>
    ''' Builds one Item per entry, in list order. Each array must hold at least three strings: index
    ''' 0 is the command name, 1 the keys and 2 the repeat value. A shorter array throws
    ''' IndexOutOfRangeException. An empty list gives an empty SCkeysList element, and a list that
    ''' is Nothing makes the query throw.
    ''' </summary>
    Private Function CreateXElem4SCkeysList(ByRef listSCkeys As List(Of String())) As Object
        CreateXElem4SCkeysList =
            <SCkeysList>
                <%= From data In listSCkeys
                    Select <Item>
                               <CommandName><%= data(0) %></CommandName>
                               <CommandSCkeys><%= data(1) %></CommandSCkeys>
                               <CommandSCrepeat><%= data(2) %></CommandSCrepeat>
                           </Item>
                %>
            </SCkeysList>
    End Function

    Private Sub PopulateMruQue()
        ' A new queue replaces the old one, so calling this again does not add duplicates.
        Me.mruQue = New Queue(Of ValuePair)
        ' Descendants finds PicItem elements at any depth in document order, so the queue keeps
        ' the order they have in the file. mruXElem must be loaded before this runs.
        For Each xmlPicItem In Me.mruXElem.Descendants("PicItem")
            ' Name comes from the PicItem's Name attribute and State from its text. A PicItem with
            ' no Name attribute throws NullReferenceException, and non-numeric text makes CInt
            ' throw InvalidCastException.
            mruQue.Enqueue(New ValuePair With {.Name = xmlPicItem.@Name.ToString, .State = CInt(xmlPicItem.Value)})
        Next
    End Sub

    Private Function CheckForUniqueItem(newFileName As String, mnuItem As ToolStripMenuItem) As Boolean
        'This function checks if the new file name passes throught the gauntlet of MRU items
        CheckForUniqueItem = True 'Return this value if passes checks and not already in list
        ' Every item in the dropdown must be a ToolStripMenuItem, or the loop cast throws. The
        ' loop does not stop at the first match, but the result is the same.
        For Each mruItem As ToolStripMenuItem In mnuItem.DropDown.Items()
            ' A disabled item with the same text does not count as a duplicate.
            If mruItem.Enabled Then 'only check enabled items
                ' String.Equals is ordinal and case-sensitive, so names differing only in case
                ' count as different items.
                If mruItem.Text.Equals(newFileName) Then
                    CheckForUniqueItem = False 'set flag to False skipping action that was already done on system file.
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' One entry in the MRU queue, built from one PicItem element.
    ''' </summary>
    Public Class ValuePair
        Public Name As String
        Public State As Integer
    End Class

End Class
