' Runs a SQL command as an actionable owned by a SqlDataView. At execution the command text is
' resolved against the view's parameters, turned into a SqlCommand with one SqlParameter per
' non-fixed argument, and handed to the view's transaction method. Command, inferred table and
' timeout are saved as XML attributes and read back, with the timeout written only when it differs
' from the source default.
Imports DalbeTra.Api
Imports System.Xml
Imports Microsoft.Data.SqlClient


Public Class SqlActionable
    Inherits Actionable


    Public Sub New(Parent As SqlDataView)
        MyBase.New(Parent)
    End Sub

    Public Sub New(Parent As SqlDataView, Name As String)
        MyBase.New(Parent, Name)
    End Sub

    Public Sub New(Parent As SqlDataView, Elt As XmlElement)
        MyBase.New(Parent)
        LoadXmlElement(Elt)
    End Sub


    Public Overloads ReadOnly Property Parent As SqlDataView
        Get
            Return CType(MyBase.Parent, SqlDataView)
        End Get
    End Property

    Dim _Command As String

    Public Property Command As String
        Get
            Return _Command
        End Get
        Set(Value As String)
            ' Description is announced as changed as well whenever SetProperty reports the command
            ' update, so anything bound to it can refresh.
            If SetProperty(_Command, Value, XML_SAC_COMMAND) Then
                OnPropertyChanged(NameOf(Description))
            End If
        End Set
    End Property

    Public Function GetResolvedCommand() As String
        If Parent IsNot Nothing Then
            ' Without a parent there is nothing to resolve against, so the raw text is returned
            ' unchanged.
            Return Parent.ResolveParams(Command, SqlDataView.TextParameterEscape)
        Else
            Return Command
        End If
    End Function

    Private _InferredFromTable As String = ""
    Public ReadOnly Property InferredFromTable As String
        Get
            Return _InferredFromTable
        End Get
    End Property

    Public Sub SetInferedCommand(Text As String, TargetTable As String)
        ' The table is recorded before Command is assigned, so it is already in place when the
        ' command change is announced.
        SetProperty(_InferredFromTable, TargetTable, XML_SAC_INFERRED_FROM)
        Command = Text
    End Sub

    Private _ActionTimeOut As Long? = Nothing
    Public Property ActionTimeOut As Long
        Get
            ' Unset means inherit: the getter falls back to the parent source's CommandTimeOut and
            ' follows later changes to it.
            Return If(_ActionTimeOut.HasValue, _ActionTimeOut.Value, Parent.ParentSource.CommandTimeOut)
        End Get
        Set(Value As Long)
            ' Setting the source's own value clears the override; with a source timeout of 30,
            ' assigning 30 stores Nothing while 60 is stored and saved.
            If Equals(Value, Parent.ParentSource.CommandTimeOut) Then
                SetProperty(_ActionTimeOut, Nothing, XML_SAC_ACTION_TIMEOUT)
            Else
                SetProperty(_ActionTimeOut, Value, XML_SAC_ACTION_TIMEOUT)
            End If
        End Set
    End Property

    Protected Overrides Sub OnExecuteAction()
        Dim resolvedCommand = GetResolvedCommand()
        Using cmd = New SqlCommand(resolvedCommand) With {
            .CommandTimeout = CInt(ActionTimeOut)
        }
            ' A text with no spaces, such as dbo.DoThing, is treated as a procedure name; EXEC
            ' dbo.DoThing @a contains spaces and runs as plain text.
            Dim forceStoredProcedure = Not String.IsNullOrEmpty(resolvedCommand) AndAlso Not resolvedCommand.Contains(" ")
            If forceStoredProcedure Then
                cmd.CommandType = CommandType.StoredProcedure
            End If
            For Each Arg In Arguments
                ' Fixed arguments are not sent as parameters.
                If Arg.EditMode = ActionArgumentEditMode.Fixed Then Continue For

                Dim Value As Object = IIf(Arg.Value Is Nothing, DBNull.Value, Arg.Value)
                ' For procedures a null argument is left out entirely rather than sent as NULL.
                If forceStoredProcedure AndAlso IsDBNull(Value) Then
                    Continue For
                End If
                Dim param = New SqlParameter(Arg.Name, Value)
                ' The type derived from the value is replaced by the argument's declared type when
                ' they differ.
                Dim specificParameterType = Arg.DataType.ToDbType
                If param.SqlDbType <> specificParameterType Then
                    param.SqlDbType = specificParameterType
                End If
                cmd.Parameters.Add(param)
            Next
            Parent.ExecuteTransactionCommand(cmd, AlwaysExecuteInTransaction)
        End Using
    End Sub

    Public Const XML_SAC_ROOT = "SqlActionable"
    Public Const XML_SAC_OVER_DESCRIPTION = "OverriddenDescription"
    Public Const XML_SAC_COMMAND = "Command"
    Public Const XML_SAC_INFERRED_FROM = "InferredFromTable"
    Public Const XML_SAC_ACTION_TIMEOUT = "ActionTimeOut"
    Public NotOverridable Overrides ReadOnly Property XML_ROOT As String
        Get
            Return XML_SAC_ROOT
        End Get
    End Property


    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As XmlElement
        Dim elt = MyBase.GetXmlNamedElement(xmlDoc, rootName)
        elt.SetAttribute(XML_SAC_COMMAND, Command)
        elt.SetAttribute(XML_SAC_INFERRED_FROM, InferredFromTable)
        ' The timeout is omitted when unset or equal to the source default, so loading falls back
        ' to the inherited value.
        If _ActionTimeOut.HasValue AndAlso Not Equals(_ActionTimeOut.Value, Parent.ParentSource.CommandTimeOut) Then
            elt.SetAttribute(XML_SAC_ACTION_TIMEOUT, _ActionTimeOut.Value.ToString())
        End If
        Return elt
    End Function

    Protected Overrides Sub LoadXmlElementData(Elt As XmlElement)
        MyBase.LoadXmlElementData(Elt)
        For Each eAttr As XmlAttribute In Elt.Attributes
            Select Case eAttr.Name
                Case SqlActionable.XML_SAC_OVER_DESCRIPTION
                    Me.Description = eAttr.Value
                Case SqlActionable.XML_SAC_COMMAND
                    Me.Command = eAttr.Value
                Case SqlActionable.XML_SAC_INFERRED_FROM
                    ' Assigned to the field directly, so loading raises no change notification for
                    ' it.
                    Me._InferredFromTable = eAttr.Value
                Case SqlActionable.XML_SAC_ACTION_TIMEOUT
                    ' Long.Parse throws on a value that is not an integer, which stops the load.
                    Me._ActionTimeOut = Long.Parse(eAttr.Value)
            End Select
        Next
    End Sub
End Class
