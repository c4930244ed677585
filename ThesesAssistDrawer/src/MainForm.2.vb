' Rebuilds settings from the XML held in mruObj.mruXElem: one method reads a flat list of heading
' names, the other turns each wheel-setup element into a PlanetWheelSetup with typed fields and
' shortcut-key entries. Both read mruObj directly, so it must be loaded first.
Imports ToolsForValidation.ValidationTools
Imports ToolsForAppForms.FormTools
Imports ToolsForAppForms.CommandTools
Imports ToolsForAppForms.ScreenTools

Partial Public Class MainForm
    Inherits Form

    Friend mruObj As Mru

    Private Function GetRSHeadingNames() As List(Of String)
        Dim resultsList As New List(Of String)

        ' Each child's text becomes one entry, in document order, whatever the child's name; an
        ' empty RSHeadingNames gives an empty list, while a missing one throws.
        For Each e As XElement In (mruObj.mruXElem.Element("RSHeadingNames")).Elements
            resultsList.Add(e.Value)
        Next

        Return resultsList
    End Function

    Private Function GetPlanetWheelSetups() As List(Of ModTypeDef.PlanetWheelSetup)
        Dim setupList As New List(Of ModTypeDef.PlanetWheelSetup)
        Dim pws As ModTypeDef.PlanetWheelSetup

        For Each e As XElement In (mruObj.mruXElem.Element("PlanetWheelSetups")).Elements
            pws = New ModTypeDef.PlanetWheelSetup
            With pws
                .wheelTypeName = e.Attribute("WheelTypeName").Value
                ' CInt throws on non-numeric text and rounds decimals to even, so "2.5" becomes 2.
                .planetSize = CInt(e.Element("PlanetSize").Value)
                .planetOrient = CInt(e.Element("PlanetOrient").Value)
                .orbitSize = CInt(e.Element("OrbitSize").Value)
                .planetColor = CInt(e.Element("PlanetColor").Value)
                .orbitColor = CInt(e.Element("OrbitColor").Value)
                .showLetter = CBool(e.Element("ShowLetter").Value)
                .showOrbit = CBool(e.Element("ShowOrbit").Value)
                .listSCkeys = New List(Of String())

                Dim sglElemList As XElement = e.Element("SCkeysList")
                For Each i As XElement In sglElemList.Elements("Item")
                    ' Each Item becomes a three-string array ordered name, keys, repeat; readers
                    ' index by that position.
                    .listSCkeys.Add({i.Element("CommandName").Value,
                                     i.Element("CommandSCkeys").Value,
                                     i.Element("CommandSCrepeat").Value})
                Next
            End With

            setupList.Add(pws)
        Next

        Return setupList
    End Function

End Class
