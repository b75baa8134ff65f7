' Copies Timeliner task field values into rows of an editable data view. A list of mappings pairs
' each Timeliner field with a data source property. On execute, the code finds the top-level task
' whose display name matches the configured root and gathers the tasks under it. It then turns
' each task's selected model items into view rows through the viewer's ID match and writes every
' mapped field value into those rows. The root name and mappings are saved to and reloaded from
' XML, and a configuration control edits them.
#Region "Imports"
Imports System.ComponentModel
Imports System.Xml
Imports Autodesk.Navisworks.Api
Imports Autodesk.Navisworks.Api.Timeliner
Imports Autodesk.Navisworks.Api.ComApi
Imports Autodesk.Navisworks.Api.Interop.ComApi
Imports DalbeTra.Api
Imports System.Windows.Forms
Imports System.Xml.XPath
#End Region ' Imports

<DataTransferAttribute("Transfer from Timeliner")>
Public Class DataTransferTimelinerToView
    Inherits DataTransferViewerToView

#Region " Properties and Variables "
    Public Const DISPLAY_NAME As String = "Transfer from Timeliner"

    ''' <summary>
    ''' Mappings are applied in list order during execution, and they are written to XML in the same
    ''' order.
    ''' </summary>
    Property PropertiesToTransfer As New BindingList(Of TimelinerToViewMapping)
    Dim _TimelinerSourceName As String

    Public Const XML_TTV_ROOT As String = "DataTransferTimelinerToView"
    Public Const XML_TTV_TIMELINER_SOURCE_NAME As String = "TimelinerSourceName"
    Public Const XML_TTV_PROPERTIES_TO_TRANSFER As String = "PropertiesToTransfer"

    Public Shared ReadOnly TypeDisplayName As String = "Transfer from Timeliner"
#End Region

#Region "New"
    Sub New()
        MyBase.New()
    End Sub

    Sub New(ByVal TargetView As SensDataView)
        MyBase.New(TargetView)
    End Sub

    Sub New(ByVal Elt As XmlElement)
        MyBase.New()
        LoadXmlElement(Elt)
    End Sub
#End Region

#Region " Getters / Setters "
    Public Overrides ReadOnly Property DefaultName As String
        Get
            Return TypeDisplayName
        End Get
    End Property

    Public Property TimelinerSourceName As String
        Get
            Return _TimelinerSourceName
        End Get
        Set(value As String)
            SetProperty(_TimelinerSourceName, value, XML_TTV_TIMELINER_SOURCE_NAME)
        End Set
    End Property

    ''' <summary>
    ''' Returns one data source property name per mapping, in list order and keeping duplicates;
    ''' GetDescription uses it to list the mappings.
    ''' </summary>
    Public Function GetTargetPropertiesNames() As String()
        Return PropertiesToTransfer.Select(Function(tp) tp.DataSourceProperty).ToArray
    End Function
#End Region

#Region " Execute methods "
    Public Overrides Function GetConfigurationControl(node As SensDataNode, viewer As DalbeTra.Api.DalbeTraViewer, view As SensDataView) As UserControl
        Return New TimelinerToViewControl(node, view, Me)
    End Function

    Protected Overrides Sub OnExecute(node As SensDataNode, viewer As DalbeTraViewer, sourceView As SensDataView, targetView As SensEditDataView)
        Dim myViewer As NavisworksDalbeTraViewer = viewer
        Dim Pr As Progress = Nothing
        Try
            Dim IdMatch As IDMatch = myViewer.GetIdMatch(targetView)

            ' This throws before any progress bar exists, so the Finally block sees Pr as Nothing
            ' and does not call EndProgress.
            If IdMatch Is Nothing Then
                Throw New System.ArgumentNullException(NameOf(targetView), "No IdMatch found for Navisworks viewer to execute the report on the view '" & targetView.Name & "'.")
            End If

            ' Edit permission is checked for every mapping before any work starts, so a single
            ' non-editable property stops the transfer before any row is changed.
            For Each maping In PropertiesToTransfer
                If (Not targetView.CanEditColumn(maping.DataSourceProperty)) Then
                    Throw New System.ArgumentException("You do not have pemission to edit the property '" & maping.DataSourceProperty & "', the transfer cannot be executed.")
                End If
            Next

            Pr = Autodesk.Navisworks.Api.Application.BeginProgress("DalbeTra: Transfering Data", "Transfering data from Timeliner to the Data Source.")

            'Load Timeliner Task
            Dim docTimeliner As DocumentTimeliner = CType(Autodesk.Navisworks.Api.Application.ActiveDocument.Timeliner, DocumentTimeliner)
            ' Only the direct children of a copy of the task root are searched, and the first
            ' child whose display name equals TimelinerSourceName is used.
            Dim taskroot = CType(docTimeliner.TasksRoot.CreateCopy, GroupItem)
            Dim targetRoot As TimelinerTask = taskroot.Children.FirstOrDefault(Function(t) CType(t, TimelinerTask).DisplayName = TimelinerSourceName)
            If targetRoot Is Nothing Then
                Throw New ArgumentException(String.Format("The specified Timeliner root name '{0}' was not found in the available roots.", TimelinerSourceName), TimelinerSourceName)
            End If
            Dim TasksList As New List(Of TimelinerTask)
            Utilities.GetChildren(targetRoot, TasksList, True)

            Dim TaskCounter As Integer = 0
            Dim TaskCount As Integer = TasksList.Count
            For Each Task As TimelinerTask In TasksList
                ' Cancelling throws partway through the loop, so edits already made for earlier
                ' tasks are kept.
                If Pr.IsCanceled Then
                    Throw New ArgumentException("Operation Cancelled.")
                End If
                Dim taskItems As ModelItemCollection = Task.Selection.GetSelectedItems(Autodesk.Navisworks.Api.Application.ActiveDocument)
                Dim taskSelection As InwOpSelection2 = ComApiBridge.ToInwOpSelection(taskItems)

                ' Rows are matched through the IdMatch, using the viewer's own inheritance and
                ' descendance settings, so one task may reach rows of parent or child items.
                Dim TasksData = myViewer.GetRows(IdMatch, taskSelection,
                                                                  myViewer.MatchInheritance, myViewer.MatchDescendance).ToArray

                ' A task with no matching rows makes no edits but still counts toward progress.
                If Not TasksData.IsNullOrEmpty Then
                    For Each maping In PropertiesToTransfer
                        ' The field is read once per mapping and task, and that one value is
                        ' written to all matched rows, stamped with the view's login and the
                        ' current time.
                        Dim TimelinerValue As Object = Utilities.GetFieldValue(Task, maping.TimelinerField)

                        Dim EditedRows = targetView.GetBaseRows(TasksData, maping.DataSourceProperty)
                        targetView.EditRows(EditedRows, maping.DataSourceProperty, TimelinerValue, targetView.Parent.Login, Now())
                    Next
                End If

                TaskCounter += 1
                ' VB's / operator divides as floating point, so after 3 of 4 tasks the bar shows
                ' 0.75. An empty task list never enters the loop, so there is no division by zero.
                Pr.Update(TaskCounter / TaskCount)
            Next

        Finally
            ' EndProgress is called only if BeginProgress was reached and the progress object has
            ' not been disposed.
            If Not Pr Is Nothing AndAlso Not Pr.IsDisposed Then
                Autodesk.Navisworks.Api.Application.EndProgress()
            End If
        End Try
    End Sub
#End Region

    Public Overrides Function GetDescription() As String
        Return TypeDisplayName +
            vbNewLine + "Timeliner Root: '" + TimelinerSourceName + "'" +
            vbNewLine + "Mappings: " + GetTargetPropertiesNames.ToDescriptionString(3)
    End Function

#Region " Xml "

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_TTV_ROOT
        End Get
    End Property

    Protected Overrides Function GetXmlNamedElement(xmlDoc As DalbeTra.Api.XmlDocumentEx, rootName As String) As XmlElement
        Dim RepElt = MyBase.GetXmlNamedElement(xmlDoc, rootName)

        ' The root name is stored as an attribute on the root element, and the mappings are nested
        ' under a PropertiesToTransfer child element.
        RepElt.SetAttribute(XML_TTV_TIMELINER_SOURCE_NAME, TimelinerSourceName)

        Dim ptt As XmlElement = xmlDoc.CreateElement(XML_TTV_PROPERTIES_TO_TRANSFER)
        For Each PropToTransfer As TimelinerToViewMapping In PropertiesToTransfer
            ptt.AppendChild(PropToTransfer.ToXmlDefaultElement(xmlDoc))
        Next
        RepElt.AppendChild(ptt)
        Return RepElt
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        ' The list is cleared first so that reloading replaces the mappings instead of adding to
        ' them.
        PropertiesToTransfer.Clear()
        MyBase.LoadXmlElementData(Elt)

        For Each node As XmlNode In Elt.ChildNodes
            Select Case node.Name
                Case XML_TTV_PROPERTIES_TO_TRANSFER
                    For Each ptt As XmlElement In node.ChildNodes
                        ' Only children named TimelinerToViewMapping are read; other element names
                        ' are ignored.
                        If ptt.Name = "TimelinerToViewMapping" Then
                            PropertiesToTransfer.Add(New TimelinerToViewMapping(ptt))
                        End If
                    Next

            End Select
        Next

        For Each attr As XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_TTV_TIMELINER_SOURCE_NAME
                    ' The value is assigned through the property setter, so it goes through
                    ' SetProperty like an edit from the configuration control.
                    TimelinerSourceName = attr.Value

            End Select
        Next
    End Sub
#End Region

End Class
