Imports System.ComponentModel
Imports IxleRel.Api

Namespace DalbeTra.Api
    ''' <summary>
    ''' Permet de définir une suite de valeurs (lettres, nombres, ...)
    ''' à attribuer à des propriétés des lignes d'une séquence de prise de données.
    ''' </summary>
    ''' <remarks></remarks>

    Public Class SequenceEditor
        Inherits XmlSerializable
        ''' <summary>
        ''' Vue de la prise de données pour laquelle est défini cette séquence
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property View As SensEditDataView

#Region "Liste des items de la séquence"
        Private _Items As BindingList(Of SequenceItem)

        ''' <summary>
        ''' Liste des lignes prêtes pour la séquence en cours de composition
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property Items As BindingList(Of SequenceItem)
            Get
                Return _Items
            End Get
        End Property

        Private Sub ItemsListChanged(sender As Object, e As ListChangedEventArgs)
            ' Only changes that StructureChanged reports as structural recalculate the summary, so
            ' edits inside one item rely on the property setters below to refresh it.
            Dim StrucChanged As Boolean = e.ListChangedType.StructureChanged()
            If StrucChanged Then CalculateSummaryValue()
        End Sub
#End Region

#Region "Elements d'assignation"
        Private _TargetProperty As String
        ''' <summary>
        ''' Le nom de la première propriété à laquelle assigner une
        ''' valeur de séquence
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property TargetProperty As String
            Get
                Return _TargetProperty
            End Get
        End Property
#End Region

#Region "Options de numérotation"
        Private _BaseValue As String
        ''' <summary>
        ''' Eventuelle valeur de base à préfixer ou suffixer à la valeur de
        ''' séquence calculée soit par nombre, soit par alphabet
        ''' </summary>
        ''' <remarks></remarks>
        Public Property BaseValue As String
            Get
                Return _BaseValue
            End Get
            Set(value As String)
                ' Values are regenerated only when SetUnlockedProperty reports a change, and the
                ' same applies to the other numbering setters.
                If SetUnlockedProperty(_BaseValue, value, XML_SE_BASE_VALUE) Then
                    RefreshSequenceValues()
                End If
            End Set
        End Property

        Private _StartIndex As Integer = 1
        ''' <summary>
        ''' Indice correspondant au premier élément de la séquence
        ''' </summary>
        ''' <remarks></remarks>
        Public Property StartIndex As Integer
            Get
                Return _StartIndex
            End Get
            Set(ByVal value As Integer)
                If SetUnlockedProperty(_StartIndex, value, XML_SE_START_INDEX) Then
                    RefreshSequenceValues()
                End If
            End Set
        End Property

        Private _Scheme As NumberingScheme = NumberingScheme.Numeric
        ''' <summary>
        ''' Schéma de numérotation à appliquer
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Scheme As NumberingScheme
            Get
                Return _Scheme
            End Get
            Set(value As NumberingScheme)
                If SetUnlockedProperty(_Scheme, value, XML_SE_SCHEME) Then
                    RefreshSequenceValues()
                End If
            End Set
        End Property

        Private _Digits As Integer = 2
        ''' <summary>
        ''' Le nombre de chiffre à utiliser pour coder les valeurs dans le schéma numérique
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Digits As Integer
            Get
                Return _Digits
            End Get
            Set(ByVal value As Integer)
                ' Zero is accepted and means no zero padding; negative values are rejected before
                ' anything is stored.
                If value < 0 Then Throw New ArgumentException("Digits must be a positive value")
                If SetUnlockedProperty(_Digits, value, XML_SE_DIGITS) Then
                    RefreshSequenceValues()
                End If
            End Set
        End Property

        Private _Position As SequenceValuePosition = SequenceValuePosition.Before
        ''' <summary>
        ''' Le type de relation entre la valeur de séquence et la valeur de base
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Position As SequenceValuePosition
            Get
                Return _Position
            End Get
            Set(value As SequenceValuePosition)
                If SetUnlockedProperty(_Position, value, XML_SE_POSITION) Then
                    RefreshSequenceValues()
                End If
            End Set
        End Property

        Private _Separator As String = "-"
        ''' <summary>
        ''' Le séparateur de base à utiliser pour joindre les chaînes de l'éventuelle valeur
        ''' de base à la valeur de séquence
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Separator As String
            Get
                Return _Separator
            End Get
            Set(value As String)
                If SetUnlockedProperty(_Separator, value, XML_SE_SEPARATOR) Then
                    RefreshSequenceValues()
                End If
            End Set
        End Property
#End Region

#Region "Valeur de synthèse de la séquence"
        Private _SummaryProperty As String = SequenceItem.NO_PROP
        ''' <summary>
        ''' Le nom de la propriété dont la valeur est récupérée
        ''' comme référence pour les éléments de la séquence, 
        ''' et celle utilisée pour calculer la valeur synthèse
        ''' de la séquence par Sum/Avg/...
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SummaryProperty As String
            Get
                Return _SummaryProperty
            End Get
            Set(value As String)
                ' Each item's InfoProperty is updated before recalculating, because the summary
                ' reads every item through its InfoProperty.
                If SetUnlockedProperty(_SummaryProperty, value, XML_SE_SUMMART_PROPERTY) Then
                    'Mise à jour de toutes les valeurs d'info suite au changement de propriété
                    'de réference des items
                    For Each I In Items : I.InfoProperty = value : Next
                    'Mise à jour de la valeur de synthèse
                    CalculateSummaryValue()
                End If
            End Set
        End Property

        Private _SummaryMethod As SequenceSummaryMethod = SequenceSummaryMethod.Sum
        ''' <summary>
        ''' Le mode de calcul de la valeur de synthèse de la séquence: Compte auquel cas
        ''' on tient simplement compte du nombre d'items, sinon la propriété de synthèse
        ''' corrigée doit être définie
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SummaryMethod As SequenceSummaryMethod
            Get
                Return _SummaryMethod
            End Get
            Set(value As SequenceSummaryMethod)
                If SetUnlockedProperty(_SummaryMethod, value, XML_SE_SUMMARY_METHOD) Then
                    'Mise à jour de la valeur de synthèse
                    CalculateSummaryValue()
                End If
            End Set
        End Property

        Private _SummaryValue As Double
        ''' <summary>
        ''' Valeur de synthèse de la séquence recalculée par la méthode définie, s'applique
        ''' à la propriété de synthèse corrigée définie
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property SummaryValue As Double
            Get
                Return _SummaryValue
            End Get
        End Property

        Private _ReferenceProperty As String = SequenceItem.NO_PROP
        ''' <summary>
        ''' La propriété à utiliser pour récupérer la valeur de
        ''' référence de la séquence
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ReferenceProperty As String  '<None> ou autre chose
            Get
                Return _ReferenceProperty
            End Get
            Set(value As String)
                ' This setting is not written by GetXmlNamedElement, so it is not restored when
                ' loading from XML.
                If SetUnlockedProperty(_ReferenceProperty, value) Then
                    'Mise à jour de toutes les valeurs de référence suite au changement de propriété
                    'de réference des items
                    For Each I In Items : I.ReferenceProperty = value : Next
                End If
            End Set
        End Property
#End Region

#Region "Methodes de calcul"
        ''' <summary>
        ''' Retourne la valeur de séquence pour un éventuel nouvel
        ''' item de la séquence
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function NextSequenceIndex() As Integer
            ' Must be read before the new item is added: with StartIndex 1 and 3 items, the new
            ' item gets 4.
            Return StartIndex + Items.Count
        End Function

        ''' <summary>
        ''' Retourne la valeur de séquence correspondant à l'indice donné,
        ''' combinée à l'éventuelle valeur de base
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSequencedValue(base As String, Index As Integer) As String
            Dim Sequence As String

            Select Case Scheme
                Case NumberingScheme.Numeric
                    Dim fmt As String = Nothing
                    ' With Digits 2, index 7 gives "07" and index 123 gives "123", so wider values
                    ' are not cut. With Digits 0 the format stays Nothing and gives "7".
                    For I = 1 To Digits : fmt &= "0" : Next
                    Sequence = Index.ToString(fmt)
                Case NumberingScheme.Alphabetical
                    ' 1 gives "A", 26 gives "Z" and 27 gives "AA". Zero or a negative index gives
                    ' an empty string.
                    Sequence = ToLettersNumbering(Index)
                Case Else : Throw New ArgumentException("Scheme type not supported: " & Scheme.ToString)
            End Select

            ' Without a base value the bare sequence value is returned and the separator is not
            ' used.
            If String.IsNullOrEmpty(base) = False Then
                Select Case Position
                    Case SequenceValuePosition.Before
                        ' Base "P", separator "-" and sequence "07" give "P-07"; the After case
                        ' gives "07-P".
                        Sequence = base & Separator & Sequence
                    Case SequenceValuePosition.After
                        Sequence = Sequence & Separator & base
                    Case SequenceValuePosition.Insert
                        If base.Contains("{0}") Then
                            ' The base is used as a format string, so "Lot{0}A" gives "Lot-07-A",
                            ' and any other brace such as "{1}" makes String.Format throw.
                            Sequence = String.Format(base, Separator & Sequence & Separator)
                        Else
                            ' No exception is raised here; this message text becomes the sequence
                            ' value itself, and Commit refuses it.
                            Sequence = INSERT_TAG_MISSING
                        End If
                    Case Else : Throw New ArgumentException(String.Format("Sequence position '{0}' is not supported", Position.ToString))
                End Select
            End If

            Return Sequence
        End Function

        ''' <summary>
        ''' Convertit une index en une valeur alphabétique
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function ToLettersNumbering(value As Integer) As String
            Dim Letters As String = String.Empty
            Dim Rest As Integer = 0
            While value > 0
                ' Letters are 1-based: the remainder 0 to 25 maps to A to Z.
                Rest = (value - 1) Mod 26
                Letters = ChrW(65 + Rest) & Letters
                ' Writing value - 1 as 26q + r, this gives q + 1/26, and the conversion back to
                ' Integer rounds it to q. For example, 27 becomes 1, then 0.
                value = (value - Rest) / 26
            End While
            Return Letters
        End Function

        ''' <summary>
        ''' Convertit une valeur en sa valeur numérique basée alphabetic
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IndexFromLetterNumbering(value As String) As Integer
            'Formule de calcul:
            'NMC = Nombre de lettres composant la chaine
            'SOM1 = Somme des valeurs décimales des lettres (Ex si la lettre est "A", alors valeur décimale = 1)
            'SOM2 = Somme des expressions (SOM1_i)*((26)^(NMC-i))           ; (SOM1_i)*((26)^(NMC-i)) est l'i ème terme de la somme
            '(où i varie de 0 au NMC)

            Dim UpperValue As String = UCase(Trim(value))
            Dim NMC As Integer = value.Length - 1
            Dim SOM1 As Integer = 0
            Dim A As Integer = 64
            Dim I As Integer = 0
            Dim SOM2 As Integer = 0
            If NMC > 3 Then Return Nothing
            For I = 0 To NMC
                SOM1 = (Asc(Mid(UpperValue, I + 1, 1)) - A)
                SOM2 = SOM2 + (SOM1 * (26 ^ (NMC - I)))
            Next I
            Return SOM2
        End Function

        Private Sub CalculateSummaryValue()
            Dim TmpSummary As Double = 0

            ' The default SummaryProperty is NO_PROP, not empty, so it takes the other branch.
            ' There every value reads as 0, and only Count stays meaningful.
            If String.IsNullOrEmpty(SummaryProperty) Then
                TmpSummary = Items.Count
            Else
                ' Average, Min and Max throw on an empty sequence, so an empty list keeps the
                ' summary at 0.
                If Items.Count > 0 Then
                    'Sélection de toutes les valeurs sous forme de double,
                    'les occurrences invalides valant 0
                    Dim VI = Items.Select(Function(se) se.InfoValueAsDouble)

                    Select Case SummaryMethod
                        Case SequenceSummaryMethod.Sum : TmpSummary = VI.Sum()
                        Case SequenceSummaryMethod.Count : TmpSummary = VI.Count()
                        Case SequenceSummaryMethod.Average : TmpSummary = VI.Average()
                        Case SequenceSummaryMethod.Min : TmpSummary = VI.Min()
                        Case SequenceSummaryMethod.Max : TmpSummary = VI.Max()
                        Case Else : Throw New ArgumentException("Method '" & SummaryMethod.ToString & "' not supported.")
                    End Select
                End If
            End If

            ' PropertyChanged is raised only when the value actually differs.
            If Me._SummaryValue <> TmpSummary Then
                Me._SummaryValue = TmpSummary
                OnPropertyChanged("SummaryValue")
            End If
        End Sub
#End Region

#Region "Gestion dynamique des items"
        Public Function GetItem(Row As DataRow) As SequenceItem
            ' Rows are matched by reference, so each DataRow instance has at most one item.
            Return Items.Where(Function(si) si.Row Is Row).FirstOrDefault
        End Function

        ''' <summary>
        ''' Crée une nouvelle ligne de séquence à partir de la base row via sa clé d'accès
        ''' </summary>
        ''' <param name="Row"></param>
        ''' <remarks></remarks>
        Public Function AddItem(Row As DataRow) As SequenceItem
            'Existe-t-il déjà?
            Dim Item As SequenceItem = GetItem(Row)

            ' An existing item is returned unchanged, so adding the same row twice keeps its
            ' original position and value.
            If Item Is Nothing Then
                'Calcul de l'id de la ligne de sequence
                Dim rowId As String
                If View.IsPivoted Then
                    ' When pivoted, the id reads "key (n)", where n is the number of base rows
                    ' behind the pivoted row.
                    rowId = String.Format("{0} ({1})",
                                          View.Pivot.GetRowHeadersKey(Row),
                                          View.Pivot.GetBaseRows(Row, TargetProperty).Count)
                Else
                    rowId = CStr(View.GetRowIds(Row, TargetProperty).FirstOrDefault())
                End If

                'Ajout à la collection de sequence
                Dim SV As String = GetSequencedValue(BaseValue, NextSequenceIndex)
                Item = New SequenceItem(Row, rowId, SV, SummaryProperty, ReferenceProperty)
                Items.Add(Item)
            End If

            Return Item
        End Function

        ''' <summary>
        ''' Assure la mise à jour des différents éléments de la sequence
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub RefreshSequenceValues(Optional fromIndex As Integer = 0)
            ' Item i always gets StartIndex + i. After removing an item, refreshing from its
            ' former index closes the gap. A fromIndex past the end changes nothing.
            For i As Integer = fromIndex To Items.Count - 1
                Items(i).NewValue = GetSequencedValue(BaseValue, i + StartIndex)
            Next
        End Sub

        Private _IsCommitting As Boolean = False
        Public ReadOnly Property IsCommitting As Boolean
            Get
                Return _IsCommitting
            End Get
        End Property

        Public Event SequenceCommitting(sender As Object, e As EventArgs)
        Public Event SequenceCommitted(sender As Object, e As EventArgs)

        Protected Sub OnSequenceCommitting(e As EventArgs)
            RaiseEvent SequenceCommitting(Me, e)
        End Sub

        Protected Sub OnSequenceCommitted(e As EventArgs)
            RaiseEvent SequenceCommitted(Me, e)
        End Sub

        Public Sub Commit()
            If Position = SequenceValuePosition.Insert AndAlso Not String.IsNullOrEmpty(BaseValue) AndAlso Not BaseValue.Contains("{0}") Then
                Throw New ArgumentException(INSERT_TAG_MISSING)
            End If
            Try
                ' The flag is set before the event so handlers can already see IsCommitting.
                _IsCommitting = True
                OnSequenceCommitting(EventArgs.Empty)
                View.BeginTransaction()
                ' One timestamp is shared by every edit of this commit.
                Dim sNow As Date = Now
                For Each SI As SequenceItem In _Items
                    ' A pivoted row may stand for several base rows, and all of them receive the
                    ' same value.
                    Dim baseRows() As DataRow = _View.GetBaseRows({SI.Row}, TargetProperty)
                    View.EditRows(baseRows, TargetProperty, SI.NewValue, Nothing, sNow)
                Next
                View.CommitTransaction()
                OnSequenceCommitted(EventArgs.Empty)
            Catch
                ' Any failure undoes every edit of the sequence and the exception is rethrown.
                View.RollbackTransaction()
                Throw
            Finally
                _IsCommitting = False
                ' The items are cleared on failure as well as on success, so a failed commit also
                ' discards the composed sequence.
                Items.Clear()
            End Try
        End Sub
#End Region

#Region "Gestion XML"
        Private Const INSERT_TAG_MISSING As String = "The base value must contain the insert tag '{0}'"
        Private Const XML_SE_ROOT As String = "SequenceEditor"
        Private Const XML_SE_TARGET_PROPERTY As String = "TargetProperty"
        Private Const XML_SE_SCHEME As String = "Scheme"
        Private Const XML_SE_DIGITS As String = "Digits"
        Private Const XML_SE_START_INDEX As String = "StartIndex"
        Private Const XML_SE_POSITION As String = "Position"
        Private Const XML_SE_SEPARATOR As String = "Separator"
        Private Const XML_SE_BASE_VALUE As String = "BaseValue"
        Private Const XML_SE_SUMMART_PROPERTY As String = "SummaryProperty"
        Private Const XML_SE_SUMMARY_METHOD As String = "SummaryMethod"

        Public Sub New(editView As SensEditDataView, targetProperty As String)
            _View = editView
            _TargetProperty = targetProperty
            ' The list must exist before the handler is attached and before any setter refreshes
            ' items.
            _Items = New BindingList(Of SequenceItem)
            'On surveille la liste pour recalculer la valeur de synthèse
            'en cas de changement de sa structure
            AddHandler Items.ListChanged, AddressOf ItemsListChanged
        End Sub

        Public Sub New(editView As SensEditDataView, Elt As Xml.XmlElement)
            _View = editView
            _Items = New BindingList(Of SequenceItem)
            'On surveille la liste pour recalculer la valeur de synthèse
            'en cas de changement de sa structure
            AddHandler Items.ListChanged, AddressOf ItemsListChanged
            ' Loading goes through the public setters, which refresh items and the summary, so the
            ' list and its handler must be in place first.
            LoadXmlElement(Elt)
        End Sub

        Public Overrides ReadOnly Property XML_ROOT As String
            Get
                Return XML_SE_ROOT
            End Get
        End Property

        Protected Overrides Function GetXmlNamedElement(ByVal xmlDoc As XmlDocumentEx, rootName As String) As Xml.XmlElement
            'Création des éléments
            Dim Elt As Xml.XmlElement = xmlDoc.CreateElement(rootName)
            'Affectation des attributs
            Elt.SetAttribute(XML_SE_TARGET_PROPERTY, TargetProperty)
            Elt.SetAttribute(XML_SE_SCHEME, Scheme.ToString)
            Elt.SetAttribute(XML_SE_DIGITS, Digits.ToString)
            Elt.SetAttribute(XML_SE_START_INDEX, StartIndex)
            Elt.SetAttribute(XML_SE_POSITION, Position.ToString)
            Elt.SetAttribute(XML_SE_SEPARATOR, Separator.ToString)
            Elt.SetAttribute(XML_SE_BASE_VALUE, BaseValue)
            Elt.SetAttribute(XML_SE_SUMMART_PROPERTY, SummaryProperty)
            Elt.SetAttribute(XML_SE_SUMMARY_METHOD, SummaryMethod.ToString)
            Return Elt
        End Function

        Protected Overrides Sub LoadXmlElementData(Elt As Xml.XmlElement)
            For Each att As Xml.XmlAttribute In Elt.Attributes
                Select Case att.Name
                    ' TargetProperty is read-only, so its field is assigned directly.
                    Case XML_SE_TARGET_PROPERTY : _TargetProperty = att.Value
                    Case XML_SE_SCHEME : Scheme = ConvertUtils.EnumFromString(Of NumberingScheme)(att.Value)
                    ' Negative stored values are clamped to 0 so the Digits setter does not throw.
                    ' Non-numeric text still makes Integer.Parse throw.
                    Case XML_SE_DIGITS : Digits = Math.Max(0, Integer.Parse(att.Value))
                    Case XML_SE_START_INDEX : StartIndex = Integer.Parse(att.Value)
                    Case XML_SE_POSITION : Position = ConvertUtils.EnumFromString(Of SequenceValuePosition)(att.Value)
                    Case XML_SE_SEPARATOR : Separator = att.Value
                    Case XML_SE_BASE_VALUE : BaseValue = att.Value
                    Case XML_SE_SUMMART_PROPERTY : SummaryProperty = att.Value
                    Case XML_SE_SUMMARY_METHOD : SummaryMethod = ConvertUtils.EnumFromString(Of SequenceSummaryMethod)(att.Value)
                End Select
            Next
        End Sub
#End Region

    End Class
End Namespace
