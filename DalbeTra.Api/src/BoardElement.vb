Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml

Namespace DalbeTra.Api

''' --------------------------------------------------------------------
''' <summary>
''' Base BoardElement abstract class for all elements diplayed in <see cref="SensBoard"/>.
''' </summary>
''' <remarks>It implements <see cref="XmlSerializable"/> interface to save and load itself
''' from a Project <see cref="XmlDocumentEx"/>.
''' DO NOT FORGET to change the <seealso cref="SensProject.CurrentProjectVersion"/>
''' when adding or removing serialized data.
''' </remarks>
''' --------------------------------------------------------------------
Public MustInherit Class BoardElement
    Inherits XmlSerializable


#Region "Constructors"

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' Creates a new instance of a <seealso cref="BoardElement"/> derived class.
    ''' </summary>
    ''' <remarks>
    ''' BoardElement[TitleStyle|SubTitleStyle|InformationStyle].Visible property is initialized according to the InitialVisible parameter.<br></br>
    ''' User is allowed to hide or display Title, SubTitle and Information properties of each elements from the Board design mode.
    ''' </remarks>
    ''' --------------------------------------------------------------------
    Public Sub New(Optional TitleVisible As Boolean = True,
                   Optional SubTitleVisible As Boolean = True,
                   Optional InformationVisible As Boolean = True)
        ' Default text sizes are 14 for the title, 9 for the subtitle and 7 for information, with
        ' the lower two in darker system colours. Visibility comes from the constructor arguments.
        _TitleStyle = New StyledText("Title", 14, Nothing, Nothing, False, False, TitleVisible)
        _SubTitleStyle = New StyledText("SubTitle", 9, Nothing, Drawing.SystemColors.ControlDarkDark, False, False, SubTitleVisible)
        _InformationStyle = New StyledText("Information", 7, Nothing, Drawing.SystemColors.ControlDark, True, False, InformationVisible)
    End Sub

#End Region

#Region "Properties"

    Private _Board As SensBoard
    Public ReadOnly Property Board As SensBoard
        Get
            Return _Board
        End Get
    End Property

    ''' <summary>
    ''' The parameter shadows the Board property, so Board below means the new board. oldBoard is
    ''' captured first because SetUnlockedProperty overwrites _Board. The handler then follows the
    ''' element to its current board only.
    ''' </summary>
    Public Sub SetBoard(ByVal Board As SensBoard)
        Dim oldBoard As SensBoard = _Board
        If SetUnlockedProperty(_Board, Board, NameOf(Board)) Then
            If oldBoard IsNot Nothing Then RemoveHandler oldBoard.PropertyChanged, AddressOf Board_ParentChanged
            If Board IsNot Nothing Then AddHandler Board.PropertyChanged, AddressOf Board_ParentChanged
        End If
    End Sub

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' Gets or sets position of the BoardElement.
    ''' </summary>
    ''' --------------------------------------------------------------------
    Public Property Position As Point

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' Gets or sets size of the BoardElement.
    ''' </summary>
    ''' --------------------------------------------------------------------
    Public Property Size As Size

    Private _BackColor As Color = Color.White
    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' Gets or sets background color of the BoardElement.
    ''' </summary>
    ''' --------------------------------------------------------------------
    Public Property BackColor() As Color
        Get
            Return _BackColor
        End Get
        Set(ByVal value As Color)
            SetProperty(_BackColor, value, XML_BE_BACKCOLOR)
        End Set
    End Property

    Private _BorderWidth As Integer = 1
    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' Gets or sets border width of the BoardElement (from 0 to 100).
    ''' </summary>
    ''' --------------------------------------------------------------------
    Public Property BorderWidth() As Integer
        Get
            Return _BorderWidth
        End Get
        Set(ByVal value As Integer)
            ' Accepts 0 to 100. An out-of-range value throws and leaves the old width, and this
            ' also applies to the BorderWidth attribute when loading XML.
            If value < 0 OrElse value > 100 Then Throw New ArgumentOutOfRangeException(XML_BE_BORDER_WIDTH, value, "Value must be between 0 and 100.")
            SetProperty(_BorderWidth, value, XML_BE_BORDER_WIDTH)
        End Set
    End Property

    Private _BorderColor As Color = SystemColors.ControlDark
    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' Gets or sets border color of the BoardElement.
    ''' </summary>
    ''' --------------------------------------------------------------------
    Public Property BorderColor() As Color
        Get
            Return _BorderColor
        End Get
        Set(ByVal value As Color)
            SetProperty(_BorderColor, value, XML_BE_BORDER_COLOR)
        End Set
    End Property

    ''' <summary>
    ''' Padding(left, top, right, bottom): no left margin and 5 on the other three sides.
    ''' </summary>
    Private _Margins As Padding = New Padding(0, 5, 5, 5)
    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' Gets or sets margins inside of the BoardElement.
    ''' </summary>
    ''' --------------------------------------------------------------------
    Public Property Margins() As Padding
        Get
            Return _Margins
        End Get
        Set(ByVal value As Padding)
            SetProperty(_Margins, value, XML_BE_MARGINS)
        End Set
    End Property

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' Gets or sets <seealso cref="StyledText"/> used to diplay title of the BoardElement.
    ''' </summary>
    ''' --------------------------------------------------------------------
    Public ReadOnly Property TitleStyle As StyledText

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' Gets or sets <seealso cref="StyledText"/> used to diplay sub title of the BoardElement.
    ''' </summary>
    ''' --------------------------------------------------------------------
    Public ReadOnly Property SubTitleStyle As StyledText

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' Gets or sets <seealso cref="StyledText"/> used to diplay supplementary information of the BoardElement.
    ''' </summary>
    ''' --------------------------------------------------------------------
    Public ReadOnly Property InformationStyle As StyledText

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' Help of the <seealso cref="BoardElement"/>.
    ''' </summary>
    ''' --------------------------------------------------------------------
    Private _ElementHelp As New TextResource
    ''' <summary>
    ''' Read-only, so the help object is changed in place, as LoadXmlElement does, rather than
    ''' replaced.
    ''' </summary>
    Public ReadOnly Property ElementHelp As TextResource
        Get
            Return _ElementHelp
        End Get
    End Property


    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' Gets or sets if the element can be maximized (default = true).
    ''' </summary>
    ''' --------------------------------------------------------------------
    Private _AllowMaximize As Boolean = True
    Public Property AllowMaximize() As Boolean
        Get
            Return _AllowMaximize
        End Get
        Set(ByVal value As Boolean)
            SetProperty(_AllowMaximize, value, XML_BE_ALLOW_MAXIMIZE)
        End Set
    End Property

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' Gets or sets if the element can be set in Data Mode (default = true).
    ''' </summary>
    ''' --------------------------------------------------------------------
    Private _AllowDataMode As Boolean = True
    Public Property AllowDataMode() As Boolean
        Get
            Return _AllowDataMode
        End Get
        Set(ByVal value As Boolean)
            SetProperty(_AllowDataMode, value, XML_BE_ALLOW_DATAMODE)
        End Set
    End Property

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' Gets or sets if the element permits customization of help text (default = true).
    ''' </summary>
    ''' --------------------------------------------------------------------
    Private _AllowHelp As Boolean = True
    Public Property AllowHelp() As Boolean
        Get
            Return _AllowHelp
        End Get
        Set(ByVal value As Boolean)
            SetProperty(_AllowHelp, value, XML_BE_ALLOW_HELP)
        End Set
    End Property

#End Region

#Region "Events"
    Private Sub Board_ParentChanged(ByVal sender As Object, e As System.ComponentModel.PropertyChangedEventArgs)
        ' Only a change of the board's Parent matters, because data elements resolve their view
        ' through Board.Parent.
        If e.PropertyName = "Parent" Then OnBoardParentChanged(EventArgs.Empty)

    End Sub
    Public Event BoardParentChanged(ByVal sender As Object, ByVal e As EventArgs)
    Protected Overridable Sub OnBoardParentChanged(e As EventArgs)
        RaiseEvent BoardParentChanged(Me, e)
    End Sub

#End Region

#Region "Methods"

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' Gets the canvas control associated to this BoardElement.
    ''' </summary>
    ''' --------------------------------------------------------------------
    Public MustOverride Function GetCanvasControl() As Windows.Forms.Control

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Copy all configuration properties from the reference element.<br></br>
    ''' </summary>
    ''' <param name="RefElement">Reference element to copy from</param>
    ''' -----------------------------------------------------------------------------
    Public Overridable Sub CopyConfigurationFrom(RefElement As BoardElement)
        ' Copies position, size and the three text styles only. Back colour, border, margins, help
        ' and the Allow flags stay as they are.
        Me.Position = RefElement.Position
        Me.Size = RefElement.Size
        ' The style properties are read-only, so the values are copied into the existing
        ' StyledText instances.
        Me.TitleStyle.CopyFrom(RefElement.TitleStyle)
        Me.SubTitleStyle.CopyFrom(RefElement.SubTitleStyle)
        Me.InformationStyle.CopyFrom(RefElement.InformationStyle)
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets the <see cref="TextResource"/> help of the element or the <see cref="SensDataView"/> if no Help was defined.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Overridable Function GetHelp() As TextResource
        Return ElementHelp
    End Function


#End Region

#Region "Serialization"
    Public Const XML_BE_ROOT As String = "BoardElement"
    ''' <summary>
    ''' Every element type is saved under the same root name. The concrete class is told apart only
    ''' by the ElementType attribute.
    ''' </summary>
    Public NotOverridable Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_BE_ROOT
        End Get
    End Property

    ''' <summary>
    ''' Holds the class's full type name, which FromXmlElement uses to recreate the element.
    ''' Renaming or moving an element class breaks loading of saved boards.
    ''' </summary>
    Private Const XML_BE_ELEMENT_TYPE As String = "ElementType"

    Private Const XML_BE_SIZE As String = "Size"
    Private Const XML_BE_POSITION As String = "Position"
    Private Const XML_BE_BACKCOLOR As String = "BackColor"
    Private Const XML_BE_BORDER_WIDTH As String = "BorderWidth"
    Private Const XML_BE_BORDER_COLOR As String = "BorderColor"
    Private Const XML_BE_MARGINS As String = "Margins"

    Private Const XML_BE_TITLE_STYLE As String = "TitleStyle"
    Private Const XML_BE_SUBTITLE_STYLE As String = "SubTitleStyle"
    Private Const XML_BE_INFO_STYLE As String = "InformationStyle"

    Private Const XML_BE_HELP As String = "ElementHelp"

    Private Const XML_BE_ALLOW_MAXIMIZE As String = "AllowMaximize"
    Private Const XML_BE_ALLOW_DATAMODE As String = "AllowDataMode"
    Private Const XML_BE_ALLOW_HELP As String = "AllowHelp"


    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
        Dim Elt As XmlElement = xmlDoc.CreateElement(rootName)
        'BoardElement type
        Elt.SetAttribute(XML_BE_ELEMENT_TYPE, Me.GetType.FullName)

        Elt.SetAttribute(XML_BE_BORDER_WIDTH, Me.BorderWidth.ToString)

        ' Boolean.ToString writes "True"/"False", which Boolean.Parse reads back.
        Elt.SetAttribute(XML_BE_ALLOW_MAXIMIZE, AllowMaximize.ToString)
        Elt.SetAttribute(XML_BE_ALLOW_DATAMODE, AllowDataMode.ToString)
        Elt.SetAttribute(XML_BE_ALLOW_HELP, AllowHelp.ToString)

        'BoardElement properties
        Elt.AppendChild(xmlDoc.CreateSizeElement(XML_BE_SIZE, Size))
        Elt.AppendChild(xmlDoc.CreatePointElement(XML_BE_POSITION, Position))
        Elt.AppendChild(xmlDoc.CreateColorElement(XML_BE_BACKCOLOR, BackColor))
        Elt.AppendChild(xmlDoc.CreateColorElement(XML_BE_BORDER_COLOR, BorderColor))

        Elt.AppendChild(ElementHelp.ToXmlNamedElement(xmlDoc, XML_BE_HELP))
        Elt.AppendChild(xmlDoc.CreatePaddingElement(XML_BE_MARGINS, Margins))

        'Styles 
        Elt.AppendChild(TitleStyle.ToXmlNamedElement(xmlDoc, XML_BE_TITLE_STYLE))
        Elt.AppendChild(SubTitleStyle.ToXmlNamedElement(xmlDoc, XML_BE_SUBTITLE_STYLE))
        Elt.AppendChild(InformationStyle.ToXmlNamedElement(xmlDoc, XML_BE_INFO_STYLE))

        Return Elt
    End Function


    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        ' Every child node must be an element, or the loop cast fails. Unknown child names are
        ' ignored and missing ones keep their defaults.
        For Each node As Xml.XmlElement In Elt.ChildNodes
            Select Case node.Name
                Case XML_BE_SIZE
                    Size = XmlDocumentEx.SizeFromNode(node)
                Case XML_BE_POSITION
                    Me.Position = XmlDocumentEx.PointFromNode(node)
                Case XML_BE_BACKCOLOR
                    Me.BackColor = XmlDocumentEx.ColorFromNode(node)
                Case XML_BE_BORDER_COLOR
                    Me.BorderColor = XmlDocumentEx.ColorFromNode(node)
                Case XML_BE_MARGINS
                    Margins = XmlDocumentEx.PaddingFromNode(node)
                Case XML_BE_TITLE_STYLE
                    Me.TitleStyle.LoadXmlElement(node)
                Case XML_BE_SUBTITLE_STYLE
                    Me.SubTitleStyle.LoadXmlElement(node)
                Case XML_BE_INFO_STYLE
                    Me.InformationStyle.LoadXmlElement(node)
                Case XML_BE_HELP
                    Me.ElementHelp.LoadXmlElement(node)
            End Select
        Next
        ' Attributes are read after the child elements. Unknown attributes, including ElementType,
        ' are skipped here.
        For Each attr As XmlAttribute In Elt.Attributes
            Select Case attr.Name
                Case XML_BE_BORDER_WIDTH
                    ' Goes through the property setter, so a saved width outside 0 to 100 throws
                    ' during loading.
                    Me.BorderWidth = Integer.Parse(attr.Value)
                Case XML_BE_ALLOW_MAXIMIZE
                    AllowMaximize = Boolean.Parse(attr.Value)
                Case XML_BE_ALLOW_DATAMODE
                    AllowDataMode = Boolean.Parse(attr.Value)
                Case XML_BE_ALLOW_HELP
                    AllowHelp = Boolean.Parse(attr.Value)
            End Select
        Next
    End Sub


    ''' <summary>
    ''' The type name is read from the unprotected form when the element is protected. The stored
    ''' name must be one the element provider can instantiate.
    ''' </summary>
    Public Shared Function FromXmlElement(Elt As Xml.XmlElement) As BoardElement
        Dim Element As XmlElement = Elt
        If IsProtectedElement(Elt) Then
            Element = UnprotectElement(Elt)
        End If

        'Create new BoardElement based on the FullName Type stored in the Serialized document
        Dim TypeName As String = Element.GetAttribute(XML_BE_ELEMENT_TYPE)
        Dim NewElement As BoardElement = Api.BoardElementProvider.Provider.Instantiate(TypeName)
        'Load BoardElement Specific Data
        NewElement.LoadXmlElement(Elt)
        Return NewElement
    End Function

#End Region
End Class
End Namespace
