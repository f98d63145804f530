''' <summary>
''' The host's part of the editor: a save folder of JSON files named by GameSaveOperator.FileNames,
''' the small tables that fill SysInfo, and a window that shows UnitProperties for one unit.
''' </summary>
Public Module SaveHost
    ''' <summary>
    ''' Reads one JSON root per FileNames value, in the ascending order [Enum].GetValues gives.
    ''' WriteSave and LoadSysInfo index this list by enum value, so positions line up only while the
    ''' values run 0, 1, 2 and so on.
    ''' </summary>
    Public Function LoadSave(folder As String) As List(Of JObject)
        Return [Enum].GetValues(GetType(GameSaveOperator.FileNames)).Cast(Of GameSaveOperator.FileNames) _
            .Select(Function(f) DataOperator.getRootData(Path.Combine(folder, GameSaveOperator.GetDataOrgFilename(f)))).ToList()
    End Function

    Public Sub WriteSave(folder As String, save As List(Of JObject))
        For Each f As GameSaveOperator.FileNames In [Enum].GetValues(GetType(GameSaveOperator.FileNames))
            ' Each file is overwritten whole with the root's ToString(), which Json.NET writes
            ' indented. Files go one at a time, so an exception partway leaves the earlier files
            ' already replaced.
            File.WriteAllText(Path.Combine(folder, GameSaveOperator.GetDataOrgFilename(f)), save(f).ToString())
        Next
    End Sub

    Private Function IdName(table As IDictionary(Of Integer, String)) As List(Of String)
        ' A pair 3 and "X" becomes "3 - X", in the dictionary's enumeration order.
        Return table.Select(Function(p) $"{p.Key} - {p.Value}").ToList()
    End Function

    Public Function LoadSysInfo(tables As String, save As List(Of JObject)) As SysInfo
        Dim info As New SysInfo With {.JObjects = save}
        Dim upgrades As New Dictionary(Of Integer, List(Of Integer))
        info.IDAllItemInfo = GameSaveOperator.InitAllItems(Path.Combine(tables, "items.txt"))
        info.IDLuckList = GameSaveOperator.InitLucks(Path.Combine(tables, "lucks.txt"))
        info.IDAddLuckList = GameSaveOperator.InitLucks(Path.Combine(tables, "addlucks.txt"), upgrades)
        info.IDAddLuckUpgradeMapper = upgrades
        Dim trails = GameSaveOperator.InitTrails(Path.Combine(tables, "trails.txt"))
        info.IDinTrailList = trails(0)
        info.IDoutTrailList = trails(1)
        info.IDHobbyList = GameSaveOperator.InitLucks(Path.Combine(tables, "hobbies.txt"))
        GameSaveOperator.InitAllSkillIds(Path.Combine(tables, "skills.txt"), info.IDSkillCataInfo, info.IDSkillCataInfoOBS, info.IDSkillNameInfo)
        GameSaveOperator.InitNamingIDs(Path.Combine(tables, "naming.txt"), info.IDNamingInfo)

        info.GlobalInTrailList = info.IDinTrailList.Values.ToList()
        info.GlobalOutTrailList = info.IDoutTrailList.Values.ToList()
        info.GlobalHobbyList = info.IDHobbyList.Values.ToList()
        ' Keys and Values of one Dictionary enumerate in the same order, so GlobalLuckIdIndex(i)
        ' and GlobalLuckNameIndex(i) describe the same luck.
        info.GlobalLuckIdIndex = info.IDLuckList.Keys.ToList()
        info.GlobalLuckNameIndex = info.IDLuckList.Values.ToList()
        info.GlobalLuckList = IdName(info.IDLuckList)
        info.GlobalAddLuckList = IdName(info.IDAddLuckList)

        ' If CacheData has no unitID, the indexer returns Nothing and ToString throws.
        info._Player_Identity = save(GameSaveOperator.FileNames.CacheData)("unitID").ToString()
        ' Each property name under allUnit is a unit id and serves as the shared key of the unit,
        ' name and id lists.
        For Each u As JProperty In save(GameSaveOperator.FileNames.DataUnit)("allUnit")
            Dim unit = u.Value.ToObject(Of UnitInfo)()
            info.GlobalUnitAdvancedList.Add(u.Name, unit)
            info.GlobalUnitUUIDIndex.Add(u.Name)
            info.GlobalUnitList.Add(u.Name, unit.GetUnitName())
        Next
        For Each s As JProperty In save(GameSaveOperator.FileNames.DataBuildSchool)("allBuild")
            Dim school = s.Value.ToObject(Of SchoolInfo)()
            info.GlobalSchoolInfoList.Add(s.Name, school)
            ' The naming table must already be loaded, since the school name is looked up in
            ' IDNamingInfo.
            info.GlobalSchoolNameList.Add(s.Name, school.GetSchoolName(info.IDNamingInfo))
        Next
        Return info
    End Function

    ''' <summary>
    ''' A window with UnitProperties for one unit, filled once it is shown; a unit opened from the
    ''' relation tab gets its own window on the same save.
    ''' </summary>
    Public Function OpenUnit(save As List(Of JObject), info As SysInfo, unitId As String) As Form
        Dim up As New UnitProperties(unitId, info.GlobalUnitList(unitId), info, unitId = info._Player_Identity)
        ' ClientSize is taken before the control is docked, so the window opens at the control's
        ' own size.
        Dim wnd As New Form With {.Text = info.GlobalUnitList(unitId), .ClientSize = up.Size}
        up.Dock = DockStyle.Fill
        wnd.Controls.Add(up)
        AddHandler wnd.Shown, Sub() up.InitUnitData(save)
        ' Ids missing from GlobalUnitList are ignored. Any other id opens a further window on the
        ' same save list and SysInfo, so edits from every window land in the JObjects that
        ' WriteSave writes.
        AddHandler up.OnUnitEditCallFromRelationShip, Sub(uuid) If info.GlobalUnitList.ContainsKey(uuid) Then OpenUnit(save, info, uuid).Show()
        AddHandler up.OnNameChanges, Sub(uuid, name)
                                         ' Updating the shared GlobalUnitList lets windows opened
                                         ' later show the new name, while only this window's title
                                         ' changes.
                                         info.GlobalUnitList(uuid) = name
                                         wnd.Text = name
                                     End Sub
        Return wnd
    End Function
End Module
