Imports System.ComponentModel
Imports System.Xml

Namespace DalbeTra.Api
''' <summary>
''' The parameters of one level (viewer, project, source or view). A parameter is looked up in the
''' store, then in its parent stores, so a nearer store hides a parameter of the same name.
''' Parameter value changes, missing values and configuration changes of a parent store reach the
''' stores below it.
''' </summary>
Public Class ParametersStore
    Inherits XmlSerializable

#Region "Construction"
    Private ReadOnly _NameGetter As Func(Of String)

    ''' <param name="nameGetter">Gives the display name of the store, read on each use.</param>
    ''' <param name="allowsConfigurations">Whether configurations of parameter values can be defined at this level.</param>
    Public Sub New(nameGetter As Func(Of String), allowsConfigurations As Boolean)
        _NameGetter = nameGetter
        _AllowsConfigurations = allowsConfigurations
    End Sub

    Public Sub New()
        Me.New(Function() Nothing, False)
    End Sub
#End Region

#Region "Hierarchy"
    Public ReadOnly Property Name As String
        Get
            Return _NameGetter?.Invoke()
        End Get
    End Property

    Private _ParentStore As ParametersStore
    Public Property ParentStore As ParametersStore
        Get
            Return _ParentStore
        End Get
        Set(value As ParametersStore)
            If Object.Equals(_ParentStore, value) Then Return
            _ParentStore?._Children.Remove(Me)
            _ParentStore = value
            If value IsNot Nothing AndAlso Not value._Children.Contains(Me) Then value._Children.Add(Me)
            OnPropertyChanged(NameOf(ParentStore))
        End Set
    End Property

    Private ReadOnly _Children As New List(Of ParametersStore)
    Public Function GetChildrenStore() As List(Of ParametersStore)
        Return _Children.ToList
    End Function

    ''' <summary>This store and its parents, nearest first.</summary>
    Public Iterator Function GetStoresChain() As IEnumerable(Of ParametersStore)
        Dim s As ParametersStore = Me
        Do While s IsNot Nothing
            Yield s
            s = s.ParentStore
        Loop
    End Function

    ''' <summary>
    ''' The name under which a parameter of store can be reached from this store: its plain name
    ''' when no nearer store hides it, else "StoreName.Name".
    ''' </summary>
    Public Function PathTo(store As ParametersStore, parameterName As String) As String
        If store Is Nothing OrElse Object.Equals(GetParameter(parameterName)?.Store, store) Then Return parameterName
        Return store.Name & "." & parameterName
    End Function
#End Region

#Region "Parameters"
    Private WithEvents _LocalParameters As New SensParametersList
    Public ReadOnly Property LocalParameters As SensParametersList
        Get
            Return _LocalParameters
        End Get
    End Property

    ''' <summary>The local parameters and those inherited from the parent stores and not hidden.</summary>
    Public Function GetParameters() As List(Of SensParameter)
        Dim result As New List(Of SensParameter)
        For Each s In GetStoresChain()
            result.AddRange(s.LocalParameters.Where(Function(p) Not result.Any(Function(r) String.Equals(r.Name, p.Name, StringComparison.InvariantCultureIgnoreCase))))
        Next
        Return result
    End Function

    Private Function GetLocalParameter(name As String) As SensParameter
        Return LocalParameters.FirstOrDefault(Function(p) String.Equals(p.Name, name, StringComparison.InvariantCultureIgnoreCase))
    End Function

    ''' <summary>
    ''' Finds a parameter by name, system name ("{#Name}") or path ("StoreName.Name"), in this store
    ''' then in its parents. Nothing when none has it.
    ''' </summary>
    Public Function GetParameter(name As String) As SensParameter
        name = SensParameter.FromSystemName(name)
        If String.IsNullOrEmpty(name) Then Return Nothing
        For Each s In GetStoresChain()
            Dim p = s.GetLocalParameter(name)
            If p IsNot Nothing Then Return p
        Next
        Dim dot = name.LastIndexOf("."c)
        If dot > 0 Then
            Dim storeName = name.Substring(0, dot)
            Dim store = GetStoresChain().FirstOrDefault(Function(s) s.Name = storeName)
            If store IsNot Nothing Then Return store.GetLocalParameter(name.Substring(dot + 1))
        End If
        Return Nothing
    End Function

    Public Function HasParameter(name As String) As Boolean
        Return GetParameter(name) IsNot Nothing
    End Function

    ''' <summary>
    ''' Sets the value of a local parameter, created when missing and createIfMissing. System
    ''' parameters are given by the program: they are not saved and are set whatever the licence.
    ''' </summary>
    Public Sub SetParameter(name As String, value As String, Optional isSystem As Boolean = True, Optional createIfMissing As Boolean = True)
        Dim p = GetLocalParameter(name)
        If p Is Nothing Then
            If Not createIfMissing Then Throw New ParameterException(String.Format("Parameter '{0}' not found in store '{1}'.", name, Me.Name))
            p = New SensParameter(name, value, isSystem)
            p.Store = Me
            LocalParameters.Add(p)
            OnParameterValueChanged(Me, New ParameterValueChangedEventArgs(p.SystemName))
        ElseIf isSystem OrElse p.IsSystemParameter Then
            p.SetSystemValue(value, isSystem)
        Else
            p.Value = value
        End If
    End Sub

    Public Sub RemoveParameter(name As String)
        Dim p = GetLocalParameter(name)
        If p IsNot Nothing Then LocalParameters.Remove(p)
    End Sub

    ''' <summary>
    ''' Replaces each "{#Name}" of text by the value of that parameter, each value passing through
    ''' the escapes (pairs of text to replace and replacement).
    ''' A parameter that is missing, or blank and not nullable, is first asked for through
    ''' ParameterValueMissing when requestMissing; if still without value it throws when
    ''' throwIfMissing, else it becomes blank.
    ''' </summary>
    Public Function SubstituteParameters(text As String, escapes As IEnumerable(Of KeyValuePair(Of String, String)), throwIfMissing As Boolean, requestMissing As Boolean) As String
        If Not SensParameter.IsLikelyParameterisedText(text) Then Return text
        RequestActiveConfiguration()
        Return SensParameter.ReplaceParameters(text,
            Function(n)
                Dim p = GetParameter(n)
                Dim v As String = p?.Value
                If p Is Nothing OrElse (String.IsNullOrEmpty(v) AndAlso Not p.Nullable AndAlso Not p.IsSystemParameter) Then
                    Dim found As Boolean = False
                    If requestMissing Then
                        Dim e As New ParameterMissingEventArgs(Me, SensParameter.AsSystemName(n))
                        OnParameterValueMissing(Me, e)
                        If e.Value IsNot Nothing Then v = e.Value : found = True
                    End If
                    If Not found AndAlso throwIfMissing Then
                        Throw New ParameterException(String.Format("Parameter '{0}' {1}.", n, If(p Is Nothing, "not found", "has no value")))
                    End If
                End If
                If v Is Nothing Then v = ""
                If escapes IsNot Nothing Then
                    For Each kvp In escapes
                        v = v.Replace(kvp.Key, kvp.Value)
                    Next
                End If
                Return v
            End Function)
    End Function

    ''' <summary>Raised when a substituted parameter has no value. Stores below a store hear its event too.</summary>
    Public Event ParameterValueMissing(sender As Object, e As ParameterMissingEventArgs)
    Protected Overridable Sub OnParameterValueMissing(sender As Object, e As ParameterMissingEventArgs)
        RaiseEvent ParameterValueMissing(sender, e)
        ' Asks up the chain until a handler gives a value (the viewer's store is the top).
        If e.Value Is Nothing Then ParentStore?.OnParameterValueMissing(sender, e)
    End Sub

    ''' <summary>Raised when a parameter seen from this store changes value.</summary>
    Public Event ParameterValueChanged(sender As Object, e As ParameterValueChangedEventArgs)
    Protected Overridable Sub OnParameterValueChanged(sender As Object, e As ParameterValueChangedEventArgs)
        RaiseEvent ParameterValueChanged(sender, e)
        For Each c In _Children.ToList
            ' A child store that has its own parameter of that name does not see the change.
            If c.GetLocalParameter(SensParameter.FromSystemName(e.ParameterSystemName)) Is Nothing Then c.OnParameterValueChanged(sender, e)
        Next
    End Sub
    Private Sub LocalParameters_ParameterValueChanged(sender As Object, e As ParameterValueChangedEventArgs) Handles _LocalParameters.ParameterValueChanged
        OnParameterValueChanged(Me, e)
    End Sub

    ''' <summary>Raised when a formula parameter of this store, or of a parent store, must be evaluated.</summary>
    Public Event EvaluatingParameterExpression(sender As Object, e As EvaluatingParameterExpressionEventArgs)
    Private Sub LocalParameters_EvaluatingExpression(sender As Object, e As EvaluatingParameterExpressionEventArgs) Handles _LocalParameters.EvaluatingExpression
        RaiseEvent EvaluatingParameterExpression(Me, e)
    End Sub

    Private Sub LocalParameters_ListChanged(sender As Object, e As ListChangedEventArgs) Handles _LocalParameters.ListChanged
        If e.ListChangedType = ListChangedType.ItemAdded Then LocalParameters(e.NewIndex).Store = Me
    End Sub
#End Region

#Region "Configurations"
    Private ReadOnly _AllowsConfigurations As Boolean
    Public ReadOnly Property AllowsConfigurations As Boolean
        Get
            Return _AllowsConfigurations
        End Get
    End Property

    Public ReadOnly Property Configurations As New BindingList(Of ParametersStoreConfiguration)

    Private _ShowConfigurationSelector As Boolean = True
    Public Property ShowConfigurationSelector As Boolean
        Get
            Return _ShowConfigurationSelector
        End Get
        Set(value As Boolean)
            SetProperty(_ShowConfigurationSelector, value, XML_PS_SHOW_SELECTOR)
        End Set
    End Property

    Private _ActiveConfiguration As ParametersStoreConfiguration
    ''' <summary>
    ''' The configuration whose expressions override the defaults of the local parameters. Nothing,
    ''' or a configuration that is not in Configurations (such as a "&lt;Default&gt;" item), means
    ''' none.
    ''' </summary>
    Public Property ActiveConfiguration As ParametersStoreConfiguration
        Get
            Return _ActiveConfiguration
        End Get
        Set(value As ParametersStoreConfiguration)
            If value IsNot Nothing AndAlso Not Configurations.Contains(value) Then value = Nothing
            If Object.Equals(_ActiveConfiguration, value) Then Return
            _ActiveConfiguration = value
            ApplyConfiguration()
            OnPropertyChanged(NameOf(ActiveConfiguration))
        End Set
    End Property

    Private _IsApplyingConfiguration As Boolean
    ''' <summary>True while this store, or a parent store, applies a configuration.</summary>
    Public ReadOnly Property IsApplyingConfiguration As Boolean
        Get
            Return _IsApplyingConfiguration OrElse (ParentStore IsNot Nothing AndAlso ParentStore.IsApplyingConfiguration)
        End Get
    End Property

    Public Event ApplyingConfiguration(sender As Object, e As EventArgs)
    Public Event ConfigurationApplied(sender As Object, e As EventArgs)
    Public Event ConfigurationChangeError(sender As Object, e As ConfigurationChangeErrorEventArgs)
    Public Event ActiveConfigurationNeeded(sender As Object, e As ActiveConfigurationNeededEventArgs)

    Private Sub OnApplyingConfiguration(sender As Object, e As EventArgs)
        RaiseEvent ApplyingConfiguration(sender, e)
        For Each c In _Children.ToList : c.OnApplyingConfiguration(sender, e) : Next
    End Sub
    Private Sub OnConfigurationApplied(sender As Object, e As EventArgs)
        RaiseEvent ConfigurationApplied(sender, e)
        For Each c In _Children.ToList : c.OnConfigurationApplied(sender, e) : Next
    End Sub

    Private Sub ApplyConfiguration()
        Try
            _IsApplyingConfiguration = True
            OnApplyingConfiguration(Me, EventArgs.Empty)
            For Each p In LocalParameters.Where(Function(x) Not x.IsSystemParameter)
                p.ConfigurationExpression = ActiveConfiguration?.GetParameterValue(p.Name)
            Next
        Catch ex As Exception
            Dim e As New ConfigurationChangeErrorEventArgs(ex)
            RaiseEvent ConfigurationChangeError(Me, e)
            If Not e.Handled Then Throw
        Finally
            _IsApplyingConfiguration = False
        End Try
        OnConfigurationApplied(Me, EventArgs.Empty)
    End Sub

    Private _ConfigurationRequested As Boolean
    ''' <summary>
    ''' A store with configurations and none active asks once for one through
    ''' ActiveConfigurationNeeded, on its first use, and so do its parents.
    ''' </summary>
    Private Sub RequestActiveConfiguration()
        For Each s In GetStoresChain()
            If s._ConfigurationRequested OrElse s.ActiveConfiguration IsNot Nothing OrElse s.Configurations.Count = 0 OrElse Not s.ShowConfigurationSelector Then Continue For
            s._ConfigurationRequested = True
            Dim e As New ActiveConfigurationNeededEventArgs()
            RaiseEvent ActiveConfigurationNeeded(s, e)
            If s IsNot Me Then s.RaiseActiveConfigurationNeeded(e)
            If e.Configuration IsNot Nothing Then s.ActiveConfiguration = e.Configuration
        Next
    End Sub
    Private Sub RaiseActiveConfigurationNeeded(e As ActiveConfigurationNeededEventArgs)
        RaiseEvent ActiveConfigurationNeeded(Me, e)
    End Sub

#End Region

    Public Overrides Function ToString() As String
        Return String.Format("{0} ({1} parameter(s))", Name, LocalParameters.Count)
    End Function

#Region "Xml"
    Public Const XML_PS_ROOT As String = "ParametersStore"
    Public Const XML_PS_CONFIGURATIONS As String = "Configurations"
    Public Const XML_PS_ACTIVE_CONFIGURATION As String = "ActiveConfiguration"
    Public Const XML_PS_SHOW_SELECTOR As String = "ShowConfigurationSelector"

    Public Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_PS_ROOT
        End Get
    End Property

    ''' <summary>System parameters are not written: the program sets them again.</summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt As XmlElement = xmlDoc.CreateElement(rootName)
        elt.SetAttribute(XML_PS_SHOW_SELECTOR, ShowConfigurationSelector.ToString)
        If ActiveConfiguration IsNot Nothing Then elt.SetAttribute(XML_PS_ACTIVE_CONFIGURATION, ActiveConfiguration.Name)
        For Each p In LocalParameters.Where(Function(x) Not x.IsSystemParameter)
            elt.AppendChild(p.ToXmlDefaultElement(xmlDoc))
        Next
        If AllowsConfigurations Then
            Dim cElt As XmlElement = xmlDoc.CreateElement(XML_PS_CONFIGURATIONS)
            For Each c In Configurations
                cElt.AppendChild(c.ToXmlDefaultElement(xmlDoc))
            Next
            elt.AppendChild(cElt)
        End If
        Return elt
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        For Each p In LocalParameters.Where(Function(x) Not x.IsSystemParameter).ToList
            LocalParameters.Remove(p)
        Next
        Configurations.Clear()
        _ActiveConfiguration = Nothing
        _ConfigurationRequested = False
        For Each child As XmlNode In Elt.ChildNodes
            Select Case child.Name
                Case SensParameter.XML_SP_ROOT
                    Dim p As New SensParameter(CType(child, XmlElement))
                    RemoveParameter(p.Name)
                    LocalParameters.Add(p)
                Case XML_PS_CONFIGURATIONS
                    For Each c As XmlNode In child.ChildNodes
                        If c.Name = ParametersStoreConfiguration.XML_PSC_ROOT Then Configurations.Add(New ParametersStoreConfiguration(CType(c, XmlElement)))
                    Next
            End Select
        Next
        For Each attr As XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_PS_SHOW_SELECTOR : ShowConfigurationSelector = Boolean.Parse(attr.Value)
                Case XML_PS_ACTIVE_CONFIGURATION : ActiveConfiguration = Configurations.FirstOrDefault(Function(c) c.Name = attr.Value)
            End Select
        Next
    End Sub
#End Region

End Class
End Namespace
