Imports Autodesk.Navisworks.Api
Imports Autodesk.Navisworks.Api.ComApi
Imports Autodesk.Navisworks.Api.Interop.ComApi
Imports Autodesk.Navisworks.Api.Timeliner
Imports DalbeTra.Api

''' <summary>
''' The Navisworks helpers of the plug-in: item paths and COM selections, item properties (read
''' through a cache that ClearCachedProperties empties), appearances, hiding, Timeliner task fields.
''' </summary>
Public Module Utilities

#Region "Paths and selections"

    ''' <summary>
    ''' The item's index path from its model down, e.g. "0\2\1": one key per item of the document.
    ''' </summary>
    Public Function TreePath(path As InwOaPath) As String
        Return String.Join("\", path.ArrayData.Cast(Of Object))
    End Function

    Public Function TreePath(item As ModelItem) As String
        Return TreePath(ComApiBridge.ToInwOaPath(item))
    End Function

    Public Function NewSelection(state As InwOpState10) As InwOpSelection2
        Return DirectCast(state.ObjectFactory(nwEObjectType.eObjectType_nwOpSelection), InwOpSelection2)
    End Function

    Public Function ToInwOpSelection(paths As IEnumerable(Of InwOaPath3)) As InwOpSelection2
        Dim selection = NewSelection(ComApiBridge.State)
        For Each p In paths
            selection.Paths.Add(p)
        Next
        Return selection
    End Function

    Public Function ToInwOpSelection(item As ModelItem) As InwOpSelection2
        Return ToInwOpSelection({DirectCast(ComApiBridge.ToInwOaPath(item), InwOaPath3)})
    End Function

    Public Function FastCopy(items As ModelItemCollection) As ModelItemCollection
        Return New ModelItemCollection(items)
    End Function

    ''' <summary>
    ''' The model of the item: the one of its root item.
    ''' </summary>
    Public Function ParentModel(item As ModelItem) As Model
        Return item.AncestorsAndSelf.Last().Model
    End Function

    ''' <summary>
    ''' The condition, with letter case of string values ignored.
    ''' </summary>
    Public Function Wild(condition As SearchCondition) As SearchCondition
        Return condition.IgnoreStringValueCase()
    End Function

#End Region

#Region "Names"

    Public Function SafeName(item As ModelItem) As String
        Return If(String.IsNullOrEmpty(item.DisplayName), item.ClassDisplayName, item.DisplayName)
    End Function

    Public Function SafeName(path As InwOaPath) As String
        Return SafeName(ComApiBridge.ToModelItem(path))
    End Function

    ''' <summary>
    ''' The document's file (its name only unless includePath); "" for no document or an unsaved one.
    ''' </summary>
    Public Function SafeFileName(doc As Document, includePath As Boolean) As String
        If doc Is Nothing OrElse String.IsNullOrEmpty(doc.FileName) Then Return ""
        Return If(includePath, doc.FileName, IO.Path.GetFileName(doc.FileName))
    End Function

    ''' <summary>
    ''' Lengths are shown in the document's units.
    ''' </summary>
    Public Function GetLinearDisplayUnitsString() As String
        Return Application.ActiveDocument.Units.ToString()
    End Function

    ''' <summary>
    ''' Angles are given as they are stored, in radians.
    ''' </summary>
    Public Function GetAngularDisplayUnitsString() As String
        Return "Radians"
    End Function

    Public Sub ViewerErrorMsgBox(message As String)
        MessageBox.Show(message, "DalbeTra", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Set, Timeliner, geometry ("##Geometry") or internal ("##Internal") property, else a data
    ''' property of the items.
    ''' </summary>
    Public Function PropertyType(prop As PropertyWrapper) As NavisworksPropertyType
        Select Case prop.Category
            Case "##Geometry" : Return NavisworksPropertyType.GeometryProperty
            Case "##Internal" : Return NavisworksPropertyType.InternalProperty
            Case Else : Return Extensions.PropertyType(prop)
        End Select
    End Function

    Private ReadOnly _CachedProperties As New Dictionary(Of String, InwOaProperty)

    ''' <summary>
    ''' Lookups of GetItemProperty are kept until this is called: after properties are written, or
    ''' when the document changes.
    ''' </summary>
    Public Sub ClearCachedProperties()
        _CachedProperties.Clear()
    End Sub

    ''' <summary>
    ''' The property (tab display name, property display name) of the item through COM; when missing
    ''' and inherit is set, the one of the nearest ancestor that has it. Nothing when none has it.
    ''' </summary>
    Public Function GetItemProperty(path As InwOaPath, prop As PropertyWrapper, inherit As Boolean) As InwOaProperty
        Dim key = String.Join("|", TreePath(path), prop.FullName, inherit)
        Dim result As InwOaProperty = Nothing
        If _CachedProperties.TryGetValue(key, result) Then Return result
        Dim node = DirectCast(ComApiBridge.State.GetGUIPropertyNode(path, True), InwGUIPropertyNode2)
        result = node.GUIAttributes().Where(Function(a) a.ClassUserName = prop.Category).
            SelectMany(Function(a) a.Properties()).FirstOrDefault(Function(p) p.UserName = prop.PropertyName)
        Dim parent = ComApiBridge.ToModelItem(path).Parent
        If result Is Nothing AndAlso inherit AndAlso parent IsNot Nothing Then
            result = GetItemProperty(ComApiBridge.ToInwOaPath(parent), prop, True)
        End If
        _CachedProperties(key) = result
        Return result
    End Function

    Public Function GetItemProperty(item As ModelItem, prop As PropertyWrapper, inherit As Boolean) As DataProperty
        Dim result = item.PropertyCategories.FindPropertyByDisplayName(prop.Category, prop.PropertyName)
        If result Is Nothing AndAlso inherit AndAlso item.Parent IsNot Nothing Then Return GetItemProperty(item.Parent, prop, True)
        Return result
    End Function

    ''' <summary>
    ''' The value as a .NET value. Lengths are shown in the document's units, the units the model
    ''' values are in, so displayUnit needs no scaling here.
    ''' </summary>
    Public Function GetPropertyValue(prop As DataProperty, displayUnit As Boolean) As Object
        Dim v = prop.Value
        Select Case v.DataType
            Case VariantDataType.None : Return Nothing
            Case VariantDataType.Int32 : Return v.ToInt32()
            Case VariantDataType.Boolean : Return v.ToBoolean()
            Case VariantDataType.DateTime : Return v.ToDateTime()
            Case VariantDataType.Double, VariantDataType.DoubleLength, VariantDataType.DoubleArea,
                 VariantDataType.DoubleVolume, VariantDataType.DoubleAngle : Return v.ToDouble()
            Case VariantDataType.NamedConstant : Return v.ToNamedConstant().DisplayName
            Case VariantDataType.IdentifierString : Return v.ToIdentifierString()
            Case Else : Return v.ToDisplayString()
        End Select
    End Function

    Public Function GetItemPropertyValue(item As ModelItem, prop As PropertyWrapper, inherit As Boolean, displayUnit As Boolean) As Object
        Dim p = GetItemProperty(item, prop, inherit)
        Return If(p Is Nothing, Nothing, GetPropertyValue(p, displayUnit))
    End Function

    ''' <summary>
    ''' The value converted to the type; DBNull for Nothing, DBNull or an empty text.
    ''' </summary>
    Public Function DynamicCastOrDBNull(value As Object, type As Type) As Object
        If value Is Nothing OrElse IsDBNull(value) OrElse (TypeOf value Is String AndAlso CStr(value) = "") Then Return DBNull.Value
        Return CTypeDynamic(value, type)
    End Function

    ''' <summary>
    ''' Removes the item's user-defined tab of that display name, if it has one.
    ''' </summary>
    Public Sub RemoveCategoryByName(item As ModelItem, category As String)
        Dim node = DirectCast(ComApiBridge.State.GetGUIPropertyNode(ComApiBridge.ToInwOaPath(item), True), InwGUIPropertyNode2)
        Dim userTabs = node.GUIAttributes().Where(Function(a) a.UserDefined).ToList()
        Dim index = userTabs.FindIndex(Function(a) a.ClassUserName = category)
        If index >= 0 Then node.RemoveUserDefined(index + 1)
    End Sub

#End Region

#Region "Appearance"

    Public Function ToNavisworksRGBColor(color As System.Drawing.Color) As Autodesk.Navisworks.Api.Color
        Return Autodesk.Navisworks.Api.Color.FromByteRGB(color.R, color.G, color.B)
    End Function

    ''' <summary>
    ''' 0 for an opaque colour, 1 for a fully transparent one.
    ''' </summary>
    Public Function ToNavisworksTransparency(color As System.Drawing.Color) As Double
        Return 1 - color.A / 255
    End Function

    Public Sub OverrideColor(doc As Document, items As IEnumerable(Of ModelItem), color As Autodesk.Navisworks.Api.Color)
        doc.Models.OverridePermanentColor(items, color)
    End Sub

    Public Sub OverrideTransparency(doc As Document, items As IEnumerable(Of ModelItem), transparency As Double)
        doc.Models.OverridePermanentTransparency(items, transparency)
    End Sub

    ''' <summary>
    ''' Back to the original colours and transparency: of the items, or of every item for Nothing.
    ''' </summary>
    Public Sub ResetMaterials(doc As Document, items As IEnumerable(Of ModelItem))
        If items Is Nothing Then
            doc.Models.ResetAllPermanentMaterials()
        Else
            doc.Models.ResetPermanentMaterials(items)
        End If
    End Sub

    ''' <summary>
    ''' Colours the selected items; a colour that is not opaque also sets their transparency.
    ''' </summary>
    Public Sub SetARGBColor(selection As InwOpSelection2, color As System.Drawing.Color)
        Dim doc = Application.ActiveDocument
        Dim items = ComApiBridge.ToModelItemCollection(selection)
        OverrideColor(doc, items, ToNavisworksRGBColor(color))
        If color.A < 255 Then OverrideTransparency(doc, items, ToNavisworksTransparency(color))
    End Sub

    ''' <summary>
    ''' Hides or shows the selected items; with othersOpposite every other item gets the opposite,
    ''' except the items' ancestors and descendants (hiding those would hide the items too).
    ''' </summary>
    Public Sub SetHidden(selection As InwOpSelection2, hidden As Boolean, othersOpposite As Boolean)
        Dim doc = Application.ActiveDocument
        Dim items = ComApiBridge.ToModelItemCollection(selection)
        doc.Models.SetHidden(items, hidden)
        If othersOpposite Then
            Dim kept As New HashSet(Of ModelItem)(items.SelectMany(Function(i) i.AncestorsAndSelf.Concat(i.Descendants)))
            doc.Models.SetHidden(doc.Models.RootItemDescendantsAndSelf.Where(Function(i) Not kept.Contains(i)).ToList(), Not hidden)
        End If
    End Sub

#End Region

#Region "Timeliner"

    ''' <summary>
    ''' The task fields a transfer reads or writes: names of the task's properties.
    ''' </summary>
    Public ReadOnly Property TimelinerFields As String()
        Get
            Return {"DisplayName", "DisplayId", "PlannedStartDate", "PlannedEndDate", "ActualStartDate", "ActualEndDate",
                    "ProgressPercent", "SimulationTaskTypeName"}.Concat(TimelinerUserFields).ToArray()
        End Get
    End Property

    Public ReadOnly Property TimelinerUserFields As String()
        Get
            Return Enumerable.Range(1, 10).Select(Function(i) "User" & i).ToArray()
        End Get
    End Property

    Private Function TaskField(task As TimelinerTask, field As String) As Reflection.PropertyInfo
        Dim p = task.GetType().GetProperty(field, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
        If p Is Nothing Then Throw New ArgumentException(String.Format("'{0}' is not a Timeliner field.", field))
        Return p
    End Function

    Public Function GetFieldValue(task As TimelinerTask, field As String) As Object
        Return TaskField(task, field).GetValue(task)
    End Function

    ''' <summary>
    ''' Writes the value converted to the field's type; Nothing or DBNull clears a date field.
    ''' </summary>
    Public Sub SetFieldByName(task As TimelinerTask, field As String, value As Object)
        Dim p = TaskField(task, field)
        Dim target = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
        If value Is Nothing OrElse IsDBNull(value) Then
            p.SetValue(task, If(target Is p.PropertyType AndAlso target.IsValueType, Activator.CreateInstance(target), Nothing))
        Else
            p.SetValue(task, CTypeDynamic(value, target))
        End If
    End Sub

    ''' <summary>
    ''' Adds the tasks below the task, depth first; with attachedOnly, only those attached to items.
    ''' </summary>
    Public Sub GetChildren(task As GroupItem, list As List(Of TimelinerTask), attachedOnly As Boolean)
        For Each child As TimelinerTask In task.Children
            If Not attachedOnly OrElse Not child.Selection.IsClear Then list.Add(child)
            GetChildren(child, list, attachedOnly)
        Next
    End Sub

#End Region

End Module
