' Holds a piece of text with its display style (colors, alignment, height, bold, italic,
' visibility) and saves or restores it as XML. Property setters route through the base SetProperty
' with each value's XML name. GetXmlNamedElement writes the same names that LoadXmlElementData
' reads back, so the two must stay in step. Text and scalar styles become attributes, and the two
' colors become child elements.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml

Namespace DalbeTra.Api

Public Class StyledText
	Inherits XmlSerializable

	''' <summary>
	''' Defaults give the parameterless state: text equal to the XML_ST_TEXT constant, black on
	''' white, left aligned, height 12, plain and visible.
	''' </summary>
	Private _Text As String = XML_ST_TEXT
	Private _ForeColor As Color = color.Black
	Private _BackColor As Color = color.White
	Private _Alignment As HorizontalAlignment = HorizontalAlignment.Left
	Private _Height As Integer = 12
	Private _Bold As Boolean = False
	Private _Italic As Boolean = False
	Private _Visible As Boolean = True

	Public Const XML_ST_ROOT As String = "StyledText"
	Private Const XML_ST_TEXT As String = "Text"
	Private Const XML_ST_FORECOLOR As String = "ForeColor"
	Private Const XML_ST_BACKCOLOR As String = "BackColor"
	Private Const XML_ST_ALIGNMENT As String = "Alignment"
	Private Const XML_ST_HEIGHT As String = "Height"
	Private Const XML_ST_BOLD As String = "Bold"
	Private Const XML_ST_ITALIC As String = "Italic"
	Private Const XML_ST_VISIBLE As String = "Visible"

	Public Sub New()
		MyBase.New
	End Sub

	''' <summary>
	''' Fields are set directly, bypassing SetProperty. An omitted color is Nothing, the empty
	''' Color, so the &lt;&gt; Nothing checks keep the black fore and white back defaults. Alignment
	''' is not a parameter and stays Left.
	''' </summary>
	Public Sub New(ByVal Text As String, Optional ByVal Height As Integer = 12, Optional ByVal BackColor As Color = Nothing, Optional ByVal ForeColor As Color = Nothing, Optional ByVal Italic As Boolean = False, Optional ByVal Bold As Boolean = False, Optional ByVal Visible As Boolean = True)
		MyBase.New()

		Me._Text = Text
		Me._Height = height
		If BackColor <> Nothing Then Me._BackColor = BackColor
		If ForeColor <> Nothing Then Me._ForeColor = ForeColor
		Me._Italic = Italic
		Me._Bold = Bold
		Me._Visible = Visible
	End Sub

	Public Property Text() As String
		Get
			Return _Text
		End Get
		Set(ByVal value As String)
			Me.SetProperty(Me._Text, value, XML_ST_TEXT)
		End Set
	End Property

	Public Property ForeColor() As Color
		Get
			Return _ForeColor
		End Get
		Set(ByVal value As Color)
			Me.SetProperty(Me._ForeColor, value, XML_ST_FORECOLOR)
		End Set
	End Property

	Public Property BackColor() As Color
		Get
			Return _BackColor
		End Get
		Set(ByVal value As Color)
			Me.SetProperty(Me._BackColor, value, XML_ST_BACKCOLOR)
		End Set
	End Property

	Public Property Alignment() As HorizontalAlignment
		Get
			Return _Alignment
		End Get
		Set(ByVal value As HorizontalAlignment)
			Me.SetProperty(Me._Alignment, value, XML_ST_ALIGNMENT)
		End Set
	End Property

	Public Property Height() As Integer
		Get
			Return _Height
		End Get
		Set(ByVal value As Integer)
			Me.SetProperty(Me._Height, value, XML_ST_HEIGHT)
		End Set
	End Property

	Public Property Bold() As Boolean
		Get
			Return _Bold
		End Get
		Set(ByVal value As Boolean)
			Me.SetProperty(Me._Bold, value, XML_ST_BOLD)
		End Set
	End Property

	Public Property Italic() As Boolean
		Get
			Return _Italic
		End Get
		Set(ByVal value As Boolean)
			Me.SetProperty(Me._Italic, value, XML_ST_ITALIC)
		End Set
	End Property

	Public Property Visible() As Boolean
		Get
			Return _Visible
		End Get
		Set(value As Boolean)
			Me.SetProperty(Me._Visible, value, XML_ST_VISIBLE)
		End Set
	End Property

	''' <summary>
	''' Copies style only, never Text, and does so through the setters. Visibility is copied only
	''' when includeVisibility is True.
	''' </summary>
	Public Sub CopyApperanceFrom(ByVal Style As StyledText, Optional ByVal includeVisibility As Boolean = false)
		ForeColor = Style.ForeColor
		BackColor = Style.BackColor
		Alignment = Style.Alignment
		Height = Style.Height
		Bold = Style.Bold
		Italic = Style.Italic
		If includeVisibility Then visible = Style.Visible
	End Sub

	Public Overrides Function ToString() As String
		' Alignment, bold and italic are not shown, and visibility prints as Visible or Hidden.
		Return String.Format("Text= {0}; Font={1}, {2}; Back= {3}; {4}", Text, Height, ForeColor, BackColor, IIf(Visible, XML_ST_VISIBLE, "Hidden"))
	End Function


#Region "Xml Serialization"

	''' <summary>
	''' Root element name used when serializing.
	''' </summary>
	Public Overrides ReadOnly Property XML_ROOT As String
		Get
			Return XML_ST_ROOT
		End Get
	End Property

	Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, ByVal rootName As String) As Xml.XmlElement
		Dim result = xmlDoc.CreateElement(rootName)
		result.SetAttribute(XML_ST_TEXT, Text)
		' Booleans are stored as True or False, the form Boolean.Parse reads back. Alignment is
		' stored by its enum name.
		result.SetAttribute(XML_ST_ALIGNMENT, Alignment.ToString())
		result.SetAttribute(XML_ST_HEIGHT, Height.ToString())
		result.SetAttribute(XML_ST_BOLD, Bold.ToString())
		result.SetAttribute(XML_ST_ITALIC, Italic.ToString())
		result.SetAttribute(XML_ST_VISIBLE, Visible.ToString())
		result.AppendChild(xmlDoc.CreateColorElement(XML_ST_FORECOLOR, ForeColor))
		result.AppendChild(xmlDoc.CreateColorElement(XML_ST_BACKCOLOR, BackColor))
		Return result
	End Function

	''' <summary>
	''' Unknown child or attribute names are ignored, and missing ones leave the current values. A
	''' malformed number or Boolean, such as Height="12px", makes Parse throw and stops the load
	''' partway, with earlier values already applied.
	''' </summary>
	Protected Overrides Sub LoadXmlElementData(Elt As Xml.XmlElement)
		For Each e As XmlElement In Elt.ChildNodes
			Select Case e.Name
				Case XML_ST_FORECOLOR
					ForeColor = XmlDocumentEx.ColorFromNode(e)
				Case XML_ST_BACKCOLOR
					BackColor = XmlDocumentEx.ColorFromNode(e)
			End Select
		Next
		For Each att As XmlAttribute In Elt.Attributes
			Select Case att.Name
				Case XML_ST_TEXT : Text = att.Value
				Case XML_ST_ALIGNMENT : Alignment = ConvertUtils.EnumFromString(Of HorizontalAlignment)(att.Value)
				Case XML_ST_HEIGHT : Height = Integer.Parse(att.Value)
				Case XML_ST_BOLD : Bold = Boolean.Parse(att.Value)
				Case XML_ST_ITALIC : Italic = Boolean.Parse(att.Value)
				Case XML_ST_VISIBLE : Visible = Boolean.Parse(att.Value)
			End Select
		Next
	End Sub

#End Region

End Class

End Namespace
