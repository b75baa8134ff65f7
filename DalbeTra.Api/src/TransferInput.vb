Namespace DalbeTra.Api
''' <summary>
''' Transfer input is used on some custom transfer operation in order to get some arguments
''' </summary>
Public Class TransferInput
	''' <summary>
	''' name of the input given by the developper
	''' </summary>
	''' <returns></returns>
	Public ReadOnly Property Name As String
	''' <summary>
	''' type of the input, later transform on a common control on the user interface
	''' </summary>
	Public ReadOnly Property Type As Type
	''' <summary>
	''' in case of file input, this is the file extension
	''' </summary>
	''' <returns></returns>
	Public ReadOnly Property FileExtension As String
	''' <summary>
	''' To filter the OFD file at loading
	''' </summary>
	''' <returns></returns>
	Public ReadOnly Property FileFilter As String
	''' <summary>
	''' value if user enter an input, default of the input given from the executable
	''' </summary>
	''' <returns></returns>
	Public Property Value As Object

	''' <summary>
	''' this flag is for customization of the transfer input
	''' </summary>
	''' <returns></returns>
	Public Property Flag As TransferInputFlags = TransferInputFlags.None

	''' <summary>
	''' Name, Type, FileExtension and FileFilter are fixed here. Only Value and Flag can change
	''' afterwards.
	''' </summary>
	Public Sub New(name As String, type As Type, _
								 Optional defaultValue As Object = Nothing, _
								 Optional fileExtension As String = Nothing,
								 Optional fileFilter As String = Nothing)
		Me._Name = name
		Me._Type = type
		' Value starts as the given default, which is Nothing when omitted, until the user enters
		' an input.
		Me.Value = defaultValue
		Me._FileExtension = fileExtension
		Me._FileFilter = fileFilter
	End Sub

End Class
End Namespace
