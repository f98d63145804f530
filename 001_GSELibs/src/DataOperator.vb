' Reads a save file into one Newtonsoft JObject and offers shared helpers that find nodes by
' SelectToken path and add, replace or remove values in place. Most of the editing helpers catch
' their exceptions and return False, so a bad path or the wrong kind of node shows up as a False
' result rather than an error, and any edits made before the failure stay. The storage item list
' is held as a JSON string inside a building node, so the storage helpers parse that string, work
' on the parsed copy and serialize it back. A filter checks units against advanced-search
' criteria, and small lookups turn enum values and beauty levels into names and thresholds.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms

Namespace GSE.Libs
''' <summary>
''' All members are Shared, so the class is used without an instance; the JSON helpers keep no state
''' of their own and change the JToken trees that callers pass in, so every holder of that tree sees
''' each edit at once.
''' </summary>
Public Class DataOperator
    ''' <summary>
    ''' UUID生成所用的字符串
    ''' </summary>
    Private Shared UUIDGenerateChars As String = "abcdefghijklmnopqrstuvvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
    ' One generator for every call: a new one seeded from the clock gives the same ids twice
    ' within one millisecond.
    Private Shared UUIDRandom As New Random()
    ''' <summary>
    ''' 设置技能界面的初始json模式
    ''' </summary>
    Public Shared SkillPatten As String = "{""q"":{""q"":"""",""w"":[],""e"":""""},""w"":0,""e"":0,""r"":{""allObject"":{}}}"
    ''' <summary>
    ''' 设置技能界面的初始水墨系选择列表
    ''' </summary>
    Public Shared WeaponList As New List(Of String) From {"无", "刀", "枪", "剑", "拳", "掌", "指", "火", "水", "雷", "风", "土", "木"}
    ''' <summary>
    ''' 玩家水墨担力索引对应以及首次打开的默认索引
    ''' </summary>
    Public Shared WeaponIdxList As New List(Of Integer) From {0, 1, 2, 3, 4, 5, 6, 11, 12, 13, 14, 15, 16}
    ''' <summary>
    ''' 四海神兽对应列表
    ''' </summary>
    Public Shared SHLists As New List(Of String) From {"无", "蛟龙", "勾陈", "玄龟", "陆吾", "重明"}
    Public Shared Function GetDifficultyName(id As Integer) As String
        ' Enum.GetName returns Nothing for a number with no member, so 0 or 6 give Nothing rather
        ' than a name.
        Return [Enum].GetName(GetType(GameDifficulty), id)
    End Function
    Public Shared Function GetSkillTypeNames() As String()
        ' Names come back ordered by their underlying values 1 through 5, so array position i
        ' matches type id i + 1.
        Return [Enum].GetNames(GetType(SkillType))
    End Function
    Public Shared Function GetSkillTypeName(typeid As Integer) As String
        Return [Enum].GetName(GetType(SkillType), typeid)
    End Function
    Public Shared Function GetSkillGradeList() As String()
        ' Ordered by value, so index 0 is grade 1 and index 9 is grade 10; a caller mapping a list
        ' index to a grade value adds one.
        Return [Enum].GetNames(GetType(SkillGrade)).ToArray
    End Function
    Public Shared Function GetSkillGrade(gradeIndex As Integer) As String
        ' Expects the grade value, which starts at 1, not a zero-based list index;
        ' GetSkillGrade(0) returns Nothing.
        Return [Enum].GetName(GetType(SkillGrade), gradeIndex)
    End Function
    Public Shared Function GetBeautyValueByIdx(idx As Integer) As Integer
        ' Maps a search-form beauty level to the minimum Beauty a unit must reach: levels 1 to 6
        ' rise from -120 to 650, and any other index, including 0, gives 0. For example idx 4
        ' returns 250.
        Select Case idx
            Case 1
                Return -120
            Case 2
                Return -30
            Case 3
                Return 50
            Case 4
                Return 250
            Case 5
                Return 450
            Case 6
                Return 650
            Case Else
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' 生成随机UUID(6位)
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GenerateUUID() As String
        ' Each of the six characters is drawn independently with UUIDRandom.Next(0, length), whose
        ' upper bound is exclusive, so the index always falls inside the string. Nothing checks
        ' the result against ids already in use, so a repeat is possible.
        Dim length As Integer = UUIDGenerateChars.Length
        Randomize()
        Dim rst As String = ""
        For index = 0 To 5
            rst &= UUIDGenerateChars(UUIDRandom.Next(0, length))
        Next
        Return rst
    End Function
    ''' <summary>
    ''' 检测是否为满足所选条件的专员
    ''' </summary>
    ''' <param name="Unit"></param>
    ''' <returns></returns>
    Public Shared Function CheckAdvancedSearch(Unit As UnitInfo, ASData As Dictionary(Of String, String)) As Boolean
        ' ASData maps a criterion name to its form value; criteria combine with AND, so the first
        ' failed one returns False, and a unit passing all of them, or an empty dictionary, gives
        ' True.
        Dim logicValue As Boolean = True
        For Each value As KeyValuePair(Of String, String) In ASData
            ' An empty value means the criterion was not set, so it is skipped.
            If String.IsNullOrEmpty(value.Value) Then
                Continue For
            End If
            ' Keys other than the five handled below fall through the Select and are ignored.
            ' Values that cannot be converted to numbers throw from CType or CInt, since nothing
            ' here catches.
            Select Case value.Key
                Case "Gender"
                    '性别
                    If Not Unit.Unit.Gender = CType(value.Value, Integer) Then
                        ' Gender must match exactly.
                        Return False
                    End If
                Case "Beauty"
                    '容貌
                    If Not CType(value.Value, Double) = 0 Then
                        If Not Unit.Unit.Beauty >= GetBeautyValueByIdx(CType(value.Value, Integer)) Then
                            Return False
                        End If
                    End If
                Case "Grade"
                    '境界
                    If value.Value.Contains(",") Then
                        Dim g As String() = value.Value.Split(",")
                        Select Case Unit.Unit.Grade
                            ' An empty Case body means the unit passes, and the loop moves on to
                            ' the next criterion.
                            Case CInt(g(0)) To CInt(g(1))
                            Case Else
                                Return False
                        End Select
                    Else
                        Select Case Unit.Unit.Grade
                            Case Is >= CType(value.Value, Integer)
                            Case Else
                                Return False
                        End Select
                    End If
                Case "Trails"
                    '轨迹
                    Dim sp As String() = value.Value.Split(",")
                    Select Case sp(0)
                        Case 0
                            ' Trail numbers above 7 are checked against both OutTrail_1 and
                            ' OutTrail_2, and numbers of 7 and below against InTrail; e.g. "0,9"
                            ' rejects a unit whose OutTrail_1 or OutTrail_2 is 9.
                            If CType(sp(1), Double) > 7 Then
                                If Unit.Unit.OutTrail_1 = CType(sp(1), Double) OrElse Unit.Unit.OutTrail_2 = CType(sp(1), Double) Then
                                    Return False
                                End If
                            Else
                                If Unit.Unit.InTrail = CType(sp(1), Double) Then
                                    Return False
                                End If
                            End If
                        Case 1
                            If CType(sp(1), Double) > 7 Then
                                ' Mode 1 with an outer trail passes if either OutTrail slot holds
                                ' it, e.g. "1,9" keeps units with 9 in at least one slot.
                                If Not Unit.Unit.OutTrail_1 = CType(sp(1), Double) And Not Unit.Unit.OutTrail_2 = CType(sp(1), Double) Then
                                    Return False
                                End If
                            Else
                                ' For an inner trail, e.g. "1,3", only units whose InTrail is 3
                                ' pass.
                                If Not Unit.Unit.InTrail = CType(sp(1), Double) Then
                                    Return False
                                End If
                            End If
                    End Select
                Case "Hobby"
                    '爱好
                    Dim hb As String() = value.Value.Split(",")
                    Select Case hb(0)
                        Case 0
                            If Unit.Unit.Hobby.Contains(CInt(hb(1))) Then
                                Return False
                            End If
                        Case 1
                            If Not Unit.Unit.Hobby.Contains(CInt(hb(1))) Then
                                Return False
                            End If
                    End Select
            End Select
        Next
        Return True
    End Function
    ''' <summary>
    ''' 获得根节点json数据
    ''' </summary>
    ''' <param name="str_fn"></param>
    ''' <returns></returns>
    Public Shared Function getRootData(str_fn As String) As JObject
        ' Opens the file with FileMode.Open, so a missing file throws; the whole document is read
        ' into one JObject that the other helpers then address by path. Exceptions are not caught
        ' here.
        Dim serializer = New JsonSerializer()
        Dim data As JObject
        Using fs As New FileStream(str_fn, FileMode.Open)
            Using sr As New StreamReader(fs)
                Using reader As New JsonTextReader(sr)
                    data = serializer.Deserialize(Of JObject)(reader)
                End Using
            End Using
        End Using
        Return data
    End Function
    ''' <summary>
    ''' 通过id获得某专员json
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="unitid"></param>
    ''' <returns></returns>
    ''' <remarks>True获取成功, False获取失败</remarks>
    Public Shared Function getUnitInfo(token As JToken, unitid As String)
        ' 通过节点获得
        If token.Item("allUnit") IsNot Nothing Then
            ' The unit id is used as a property name under allUnit, so an id that is not present
            ' gives Nothing.
            Return token.Item("allUnit").Item($"{unitid}")
        End If
        ' The return type is Object: callers get a JToken, Nothing, or the Boolean False when the
        ' token has no allUnit node, and must tell these apart.
        Return False
    End Function
    ''' <summary>
    ''' 通过ID获取数据(多个)
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <returns></returns>
    Public Shared Function getProperty(token As JToken, propertyid As String)
        ' propertyid is a JSON path for SelectToken; a path that matches nothing returns Nothing,
        ' and a path matching several tokens throws.
        Return token.SelectToken(propertyid)
    End Function
    ''' <summary>
    ''' 通过ID获取数据(单个 by key)
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <param name="key"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getProperty(token As JToken, propertyid As String, key As String)
        ' There is no Try here: if the path matches nothing, reading Item on Nothing throws to the
        ' caller.
        Return token.SelectToken(propertyid).Item($"{key}")
    End Function
    ''' <summary>
    ''' 添加节点内容(json用)
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <param name="propertyname"></param>
    ''' <param name="value"></param>
    ''' <returns></returns>
    Public Shared Function addProperty(ByRef token As JToken, propertyid As String, propertyname As String, value As JToken) As Boolean
        Try
            ' Returns False when the path matches nothing or a non-object (TryCast gives Nothing),
            ' or when the object already has a property of that name, since JObject.Add refuses
            ' duplicates.
            TryCast(token.SelectToken(propertyid), JObject).Add(propertyname, value)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Shared Function addProperty(ByRef token As JToken, propertyname As String, value As JToken) As Boolean
        Try
            ' Same as above but adds directly to token, which must itself be a JObject.
            TryCast(token, JObject).Add(propertyname, value)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 移除子项(json用)
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <param name="propertyname"></param>
    ''' <returns></returns>
    Public Shared Function removeProperty(ByRef token As JToken, propertyid As String, propertyname As String) As Boolean
        Try
            ' The result of JObject.Remove is dropped, so a name that is absent still returns
            ' True; False comes only from a path that does not resolve to an object.
            TryCast(token.SelectToken(propertyid), JObject).Remove($"{propertyname}")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 移除子项(json用)- overload
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <param name="propertynames"></param>
    ''' <returns></returns>
    Public Shared Function removeProperty(ByRef token As JToken, propertyid As String, propertynames As String()) As Boolean
        Dim result As Boolean = True
        For Each propertyname In propertynames
            ' And rather than AndAlso, so every name is still tried after one fails; the result is
            ' True only if every call succeeded.
            result = result And removeProperty(token, propertyid, propertyname)
        Next
        Return result
    End Function
    ''' <summary>
    ''' 更换节点(json用)
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <param name="propertyvalue"></param>
    ''' <returns></returns>
    Public Shared Function replaceProperty(ByRef token As JToken, propertyid As String, propertyvalue As JToken) As Boolean
        Try
            ' JToken.Replace swaps the node inside its parent, so a path that matches nothing, or
            ' one that resolves to the root token, which has no parent, returns False.
            token.SelectToken(propertyid).Replace(propertyvalue)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 替换节点，若没有则自动创建
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <param name="key"></param>
    ''' <param name="propertyvalue"></param>
    ''' <returns></returns>
    Public Shared Function replacePropertyWithExistCheck(ByRef token As JToken, propertyid As String, key As String, propertyvalue As JToken) As Boolean
        Try
            ' Updates the key when it is present and adds it otherwise, so the call works for both
            ' new and existing keys. checkKeyExist needs the token and the path target to be
            ' JObjects; a cast failure or an unresolved path is caught here and returns False.
            If checkKeyExist(token, propertyid, key) Then
                token.SelectToken(propertyid).Item(key).Replace(propertyvalue)
            Else
                CType(token.SelectToken(propertyid), JObject).Add(key, propertyvalue)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 更换节点(old method)
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <param name="key"></param>
    ''' <param name="propertyvalue"></param>
    ''' <returns></returns>
    Public Shared Function replaceProperty(ByRef token As JToken, propertyid As String, key As String, propertyvalue As JToken) As Boolean
        Try
            ' With no propertyid, key itself is handed on as the path, so ("", "w", v) replaces
            ' the root's w node; otherwise key names a child of the node that propertyid resolves
            ' to.
            If String.IsNullOrEmpty(propertyid) Then
                Return replaceProperty(token, key, propertyvalue)
            Else
                ' Item(key) on a missing key gives Nothing, so the call throws and returns False;
                ' unlike replacePropertyWithExistCheck, this never creates the key.
                token.SelectToken(propertyid).Item(key).Replace(propertyvalue)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 移除指定所有节点
    ''' </summary>
    ''' <param name="token">移除操作的token,引用传递</param>
    ''' <param name="fields">带移除节点名称</param>
    Private Shared Sub removeFields(ByRef token As JToken, ByVal fields As String())
        ' Walks the whole tree depth first and removes every property whose name is in fields, at
        ' any depth; tokens that are not containers, such as plain values, end the recursion.
        Dim container As JContainer = TryCast(token, JContainer)

        If container IsNot Nothing Then
            Dim removeList As New List(Of JToken)

            For Each el As JToken In container.Children()
                Dim p As JProperty = TryCast(el, JProperty)

                ' Matches are only collected here, because removing them during the For Each over
                ' Children would change the collection being enumerated.
                If p IsNot Nothing AndAlso fields.Contains(p.Name) Then
                    removeList.Add(el)
                End If

                ' Recursion also enters matched properties, which is harmless because they are
                ' removed afterwards along with everything below them.
                removeFields(el, fields)
            Next

            For Each el As JToken In removeList
                el.Remove()
            Next
        End If
    End Sub
    ''' <summary>
    ''' 插入节点(json用) - 首项
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <param name="dataadd"></param>
    ''' <returns></returns>
    Public Shared Function insertArrayItem(ByRef token As JToken, propertyid As String, dataadd As JToken) As Boolean
        Try
            Dim arr As JArray = TryCast(token.SelectToken(propertyid), JArray)
            ' Inserts at index 0 so the new item comes first; a path that is missing or not an
            ' array leaves arr as Nothing, and the call returns False.
            arr.Insert(0, dataadd)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 增加节点(json用)
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <param name="dataadd"></param>
    ''' <returns></returns>
    Public Shared Function addArrayItem(ByRef token As JToken, propertyid As String, dataadd As JToken) As Boolean
        Try
            Dim arr As JArray = TryCast(token.SelectToken(propertyid), JArray)
            ' Appends at the end, the counterpart of insertArrayItem.
            arr.Add(dataadd)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 增加节点(json用) - overload
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <param name="dataadd"></param>
    ''' <returns></returns>
    Public Shared Function addArrayItem(ByRef token As JToken, propertyid As String, dataadd As String()) As Boolean
        Try
            For Each item In dataadd
                ' The path is resolved again for each string, and each string is stored as a JSON
                ' string value. If a later add fails, items already added stay in the array.
                Dim arr As JArray = TryCast(token.SelectToken(propertyid), JArray)
                arr.Add(item)
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 改变指定键值(json用)
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <param name="key"></param>
    ''' <param name="keyvalue"></param>
    ''' <returns></returns>
    Public Shared Function changeKeyValue(ByRef token As JToken, propertyid As String, key As String, keyvalue As Integer) As Boolean
        Try
            If String.IsNullOrEmpty(propertyid) Then
                ' With no propertyid, the key is set on token itself. Setting through the indexer
                ' overwrites an existing property or adds a new one holding the integer.
                token($"{key}") = keyvalue
            Else
                token.SelectToken(propertyid)($"{key}") = keyvalue
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 改变指定键值(json用) - overload
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <param name="keys"></param>
    ''' <param name="keyvalues"></param>
    ''' <returns></returns>
    Public Shared Function changeKeyValue(ByRef token As JToken, propertyid As String, keys As String(), keyvalues As Integer()) As Boolean
        Try
            ' keys and keyvalues are paired by position, e.g. keys {"w","e"} with values {3,0} set
            ' w=3 and e=0. The loop stops at the first failure, and keys set before it keep their
            ' new values.
            For i = 0 To keys.Length - 1
                If Not changeKeyValue(token, propertyid, keys(i), keyvalues(i)) Then Return False
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 改变指定键值(json用) - String
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <param name="key"></param>
    ''' <param name="keyvalue"></param>
    ''' <returns></returns>
    Public Shared Function changeKeyValueString(ByRef token As JToken, propertyid As String, key As String, keyvalue As String) As Boolean
        Try
            ' Trim means a whitespace-only propertyid also counts as empty; unlike changeKeyValue,
            ' a Nothing propertyid throws here and returns False.
            If String.IsNullOrEmpty(propertyid.Trim) Then
                token($"{key}") = keyvalue
            Else
                token.SelectToken(propertyid)($"{key}") = keyvalue
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 改变数组对象中的指定参数(json用)
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <param name="index"></param>
    ''' <param name="key"></param>
    ''' <param name="keyvalue"></param>
    ''' <returns></returns>
    Public Shared Function replaceArrayKey(ByRef token As JToken, propertyid As String, index As Integer, key As String, keyvalue As Object) As Boolean
        Try
            ' Works on a deep copy of the element at index, then writes the copy back into the
            ' same slot, so the array ends with an element carrying the new key value. FromObject
            ' converts any serializable keyvalue: (root, "list", 2, "lv", 5) leaves list[2].lv
            ' equal to 5. An index out of range or a path that is not an array returns False.
            Dim sub_json As JToken = TryCast(token.SelectToken(propertyid), JArray)(index).DeepClone
            sub_json($"{key}") = JToken.FromObject(keyvalue)
            TryCast(token.SelectToken(propertyid), JArray)(index) = sub_json
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 检测指定节点下的特定键名是否已存在
    ''' </summary>
    ''' <param name="token">底层json数组</param>
    ''' <param name="path">指定节点链</param>
    ''' <param name="key">特定键名</param>
    ''' <returns></returns>
    Public Shared Function checkKeyExist(ByRef token As JObject, path As String, key As String) As Boolean
        ' There is no Try: a path matching nothing makes DirectCast yield Nothing so that
        ' ContainsKey throws, and a path to a non-object throws InvalidCastException; both reach
        ' the caller.
        Return DirectCast(token.SelectToken(path), JObject).ContainsKey(key)
    End Function
    ''' <summary>
    ''' 替换数组(json用)
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="datareplace"></param>
    ''' <returns></returns>
    Public Shared Function replaceArray(ByRef token As JToken, propertyid As String, key As String, datareplace As JArray) As Boolean
        Try
            ' With no propertyid, the array goes straight under key on token; otherwise it goes
            ' under key on the node the path resolves to, replacing whatever held that key or
            ' adding it.
            If String.IsNullOrEmpty(propertyid) Then
                Return replaceArray(token, key, datareplace)
            Else
                token.SelectToken(propertyid)($"{key}") = datareplace
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 替换数组(json用) - overload
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="key"></param>
    ''' <param name="datareplace"></param>
    ''' <returns></returns>
    Public Shared Function replaceArray(ByRef token As JToken, key As String, datareplace As JArray) As Boolean
        Try
            ' Indexer assignment by name works when token is a JObject; other token kinds throw
            ' and return False.
            token($"{key}") = datareplace
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 改变数组(json用)
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <param name="changeindexes"></param>
    ''' <param name="datachange"></param>
    ''' <returns></returns>
    Public Shared Function changeArrayItem(ByRef token As JToken, propertyid As String, changeindexes As Integer(), datachange As JArray) As Boolean
        Try
            ' The loop runs over datachange, and changeindexes supplies the target slot for each
            ' item, e.g. indexes {0,3} with items ["a","b"] set arr[0]="a" and arr[3]="b". Fewer
            ' indexes than items, or an index past the end, throws and returns False, with earlier
            ' slots already changed.
            For i = 0 To datachange.Count - 1
                TryCast(token.SelectToken(propertyid), JArray)(changeindexes(i)) = datachange(i)
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 改变数组(json用) - Overload
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <param name="changeindexes"></param>
    ''' <param name="datachange"></param>
    ''' <returns></returns>
    Public Shared Function changeArrayItem(ByRef token As JToken, propertyid As String, changeindexes As Integer(), datachange As String()) As Boolean
        Try
            For i = 0 To datachange.Count - 1
                ' Uses the same pairing as the JArray overload; each string is stored as a JSON
                ' string value.
                TryCast(token.SelectToken(propertyid), JArray)(changeindexes(i)) = datachange(i)
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 移除指定位置数组(json用)
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <returns></returns>
    Public Shared Function removeArrayItem(ByRef token As JToken, propertyid As String, removeindex As Integer()) As Boolean
        Try
            For Each item In removeindex
                ' Indices are applied one after another to the shrinking array, so each refers to
                ' positions after the earlier removals: [a,b,c,d] with {1,2} removes b, then d,
                ' leaving [a,c]. Passing indices in descending order keeps them matching the
                ' original array.
                TryCast(token.SelectToken(propertyid), JArray).RemoveAt(item)
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 移除指定内容数组(json用)
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="propertyid"></param>
    ''' <returns></returns>
    Public Shared Function removeArrayItem(ByRef token As JToken, propertyid As String, removeindex As String()) As Boolean
        Try
            ' For a string element, x.ToString gives the bare text, so "abc" matches the element
            ' "abc". Every match is removed, ToList takes a snapshot first so the removals do not
            ' disturb the query, and a value with no match is not an error.
            For Each item In removeindex
                ' Elements are matched by value; JArray.IndexOf and Remove compare references.
                TryCast(token.SelectToken(propertyid), JArray).Where(Function(x) x.ToString = item).ToList().ForEach(Sub(x) x.Remove())
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 获得仓库物品列表
    ''' </summary>
    ''' <param name="token"></param>
    ''' <returns></returns>
    Public Shared Function getStorageItems(ByRef token As JToken)
        Try
            ' The first child of allBuild is taken, and the ".." in the path searches every level
            ' below it for allBuildSub, so the storage node does not have to sit at a fixed depth.
            Dim _first As JToken = token.Item("allBuild").First
            Dim _storagedata As JToken = _first.SelectToken("..allBuildSub.['2011'].objData.allObject.[''].data")
            ' The data field holds the storage object as a JSON string, so it is parsed into a
            ' separate tree. The returned array belongs to that copy, and changing it does not
            ' touch token until it is passed to setStorageItems.
            Dim _storageobj As JToken = JToken.Parse(_storagedata.ToString)
            Return CType(_storageobj.SelectToken("propData.allProps"), JArray)
        Catch ex As Exception
            ' On any failure, the Boolean False comes back instead of a JArray, so callers check
            ' the type before using the result.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 设置仓库物品列表
    ''' </summary>
    ''' <param name="token"></param>
    ''' <param name="value"></param>
    ''' <returns></returns>
    Public Shared Function setStorageItems(ByRef token As JToken, value As JArray) As Boolean
        Try
            Dim _first As JToken = token.Item("allBuild").First
            ' Reads the same string field as getStorageItems, swaps the new allProps array into
            ' the parsed copy, then writes the copy back.
            Dim _storagedata As JToken = _first.SelectToken("..allBuildSub.['2011'].objData.allObject.[''].data")
            Dim _storageobj As JToken = JToken.Parse(_storagedata.ToString)
            replaceArray(_storageobj, "propData", "allProps", value)
            ' The copy is serialized without indentation and stored as a string, the same form the
            ' field had when it was read, so getStorageItems can parse it again.
            Dim v As String = JsonConvert.SerializeObject(_storageobj, Formatting.None)
            token.Item("allBuild").First.SelectToken("..allBuildSub.['2011'].objData.allObject.['']").Item("data") = v
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 清空仓库物品列表
    ''' </summary>
    ''' <param name="token"></param>
    ''' <returns></returns>
    Public Shared Function clearStorageItems(ByRef token As JToken) As Boolean
        Try
            Dim _first As JToken = token.Item("allBuild").First
            Dim _storagedata As JToken = _first.SelectToken("..allBuildSub.['2011'].objData.allObject.[''].data")
            Dim _storageobj As JToken = JToken.Parse(_storagedata.ToString)
            Dim _olditem As JArray = CType(_storageobj.SelectToken("propData.allProps"), JArray)
            ' The emptied list is written back in the same compact string form, and the other
            ' fields of the storage object stay as they were.
            _olditem.Clear()
            Dim v As String = JsonConvert.SerializeObject(_storageobj.DeepClone, Formatting.None)
            token.Item("allBuild").First.SelectToken("..allBuildSub.['2011'].objData.allObject.['']").Item("data") = v
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' [DEBUG] JSON内容输出
    ''' </summary>
    Private Shared Sub doDump(ByVal jtk As JToken, Optional steps As String = Nothing)
        ' Builds a throwaway window that shows the token's indented JSON text for inspection.
        Dim frmDebug As New Form With {
            .Size = New Size(415, 740)
        }
        Dim txtDebug As New TextBox With {
            .Location = New Point(0, 0),
            .Size = frmDebug.ClientSize
        }
        With txtDebug
            .Multiline = True
            .ScrollBars = ScrollBars.Vertical
            .ReadOnly = True
            ' Anchored on all four sides, so the text box grows and shrinks with the window.
            .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
            .Text = jtk.ToString()
        End With
        frmDebug.Controls.Add(txtDebug)
        frmDebug.StartPosition = FormStartPosition.CenterScreen
        ' The title gets a step label only when steps is given.
        frmDebug.Text = $"JArray Dumper by ElriVel {IIf(String.IsNullOrEmpty(steps), String.Empty, " Step : " & steps)}"
        ' Show rather than ShowDialog, so the window stays open without blocking the code that
        ' called it.
        frmDebug.Show()
    End Sub
#Region "Enums"
    ''' <summary>
    ''' 游戏内境界等级
    ''' </summary>
    Public Enum SkillGrade As Integer
        练气 = 1
        筑基
        结晶
        金丹
        具灵
        元婴
        化神
        悟道
        羽化
        登仙
    End Enum
    ''' <summary>
    ''' 难度
    ''' </summary>
    Public Enum GameDifficulty
        普通 = 1
        困难 = 2
        极难 = 3
        地狱 = 4
        洪荒 = 5
    End Enum
    ''' <summary>
    ''' 技能类型
    ''' </summary>
    Public Enum SkillType
        武技灵技 = 1
        绝技 = 2
        身法 = 3
        心法 = 4
        神通 = 5
    End Enum
#End Region
End Class
End Namespace
