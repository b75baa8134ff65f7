Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles

Namespace DalbeTra.Api.Gui
Partial Public Module GuiExtensions

    Private Const TAB_CONTROL_PAGE_BORDERS As Integer = 3

    <Runtime.CompilerServices.Extension()>
    Public Function Fit(Image As Bitmap, ToSize As Size, Center As Boolean, Optional Padding As Integer = 0) As Bitmap
        ' Calcule le ratio à appliquer pour englober l'image dans un cadre de taille donnée et conserver son ratio d'échelle
        Dim r As Double = Math.Min(ToSize.Width / Image.Width, ToSize.Height / Image.Height)
        ' r is the smaller of the two ratios, so both scaled sides fit in the frame. Example:
        ' 200x100 into 50x50 gives r = 0.25 and a 50x25 result.
        Dim newWidth As Integer = CInt(r * Image.Width)
        Dim newHeight As Integer = CInt(r * Image.Height)

        ' Créer l'image finale
        Dim result As Bitmap
        ' Without centering, the result takes the scaled size and may be smaller than ToSize on
        ' one side. In both cases the caller owns and disposes the new bitmap.
        If Not Center Then
            ' Non centré : Créer une image de dimensions exactement égales aux dimensions de l'image à l'échelle
            result = New Bitmap(newWidth, newHeight)
            Using g = Graphics.FromImage(result)
                g.DrawImage(Image, Padding, Padding, newWidth + 1 - 2 * Padding, newHeight + 1 - 2 * Padding)
            End Using
        Else
            ' Centré : Créer une image de dimensions données, dessiner l'image à l'échelle centrée
            result = New Bitmap(ToSize.Width, ToSize.Height)
            Using g = Graphics.FromImage(result)
                ' The offset adds Padding once while the size shrinks by 2 * Padding, so the image
                ' stays centered. Example: 200x100 into 50x50 gives 50x25. The vertical offset is
                ' CInt(12.5), which rounds to even and gives 12.
                g.DrawImage(Image, CInt((ToSize.Width - newWidth) / 2.0 + Padding), CInt((ToSize.Height - newHeight) / 2.0 + Padding), newWidth - 2 * Padding, newHeight - 2 * Padding)
            End Using
        End If

        Return result

    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function Fit(Image As Bitmap, Length As Integer, Center As Boolean, Optional Padding As Integer = 0) As Bitmap
        Return Image.Fit(New Size(Length, Length), Center, Padding)
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function Overlay(BaseImage As Bitmap, OverlayImage As Image, Corner As ImageOverlayPosition) As Bitmap
        ' Drawing happens on a copy, so BaseImage is left unchanged.
        Dim result As Bitmap = New Bitmap(BaseImage)

        Dim start As Point = New Point(0, 0)
        ' TopLeft keeps the origin. An overlay larger than the base gives negative offsets and is
        ' drawn partly outside.
        Select Case Corner
            Case ImageOverlayPosition.TopLeft
            Case ImageOverlayPosition.TopRight
                start = New Point(result.Width - OverlayImage.Width, 0)
            Case ImageOverlayPosition.BottomLeft
                start = New Point(0, result.Height - OverlayImage.Height)
            Case ImageOverlayPosition.BottomRight
                start = New Point(result.Width - OverlayImage.Width, result.Height - OverlayImage.Height)
        End Select

        Using g = Graphics.FromImage(result)
            g.DrawImage(OverlayImage, start)
        End Using

        Return result
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function OverlayNumber(BaseImage As Bitmap, Corner As ImageOverlayPosition, Number As Integer, Font As Font) As Bitmap
        Dim text As String = Number.ToString()
        Dim size = TextRenderer.MeasureText(text, Font)
        Dim padding As Integer = 1
        Dim padding_lr As Integer = 0

        Dim kerning As Integer = 2
        ' The measured width is cut by a fixed 2 pixels. One pixel of padding is added above and
        ' below.
        Using overlay As Bitmap = New Bitmap(size.Width - kerning + 2 * padding_lr, size.Height + 2 * padding)
            Using g = Graphics.FromImage(overlay)
                g.FillRectangle(Brushes.Black, g.ClipBounds)
                g.DrawString(text, Font, Brushes.White, New Point(padding_lr, padding))
            End Using

            ' The overlay can be disposed on exit because Overlay draws it into a new bitmap
            ' before returning.
            Return BaseImage.Overlay(overlay, Corner)
        End Using
    End Function

    ''' <summary>
    ''' Returns the index of the provided ToolStripItem.
    ''' </summary>
    ''' <param name="item">The ToolStripItem to return the index of.</param>
    ''' <returns>The index of the provided ToolStripItem in its parent ToolStrip collection.</returns>
    ''' <remarks>This method works whether the provided tool strip is part of a ToolStrip collection or a ToolStripDropDownItem's DropDownItems collection.</remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function Index(item As ToolStripItem) As Integer
        ' A non-null OwnerItem means the item sits in a drop-down. The result is -1 when the item
        ' is attached to neither a drop-down nor a strip.
        If item.OwnerItem IsNot Nothing Then
            Return CType(item.OwnerItem, ToolStripDropDownItem).DropDownItems.IndexOf(item)
        ElseIf item.Owner IsNot Nothing AndAlso TypeOf item.Owner Is ToolStrip Then
            Return item.Owner.Items.IndexOf(item)
        Else
            Return -1
        End If
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function Contains(source As String, text As String, ignoreCase As Boolean, matchNullString As Boolean) As Boolean
        ' In VB, a Nothing string equals "", so both a null and an empty search text return
        ' matchNullString.
        If (text = "") Then
            Return matchNullString
        Else
            Dim compareOpts As CompareOptions = CompareOptions.None
            If (ignoreCase) Then
                compareOpts = CompareOptions.IgnoreCase
            End If
            ' The invariant culture makes the match the same whatever the user's locale.
            Return Globalization.CultureInfo.InvariantCulture.CompareInfo.IndexOf(source, text, compareOpts) >= 0
        End If
    End Function

    ' Retourne le caractère formatté similairement au clavier, ou null si on ne sait pas le faire
    ' Utilisable pour gérer l'auto-complétion partielle en vérifiant 
    <Runtime.CompilerServices.Extension()>
    Public Function ToCasedChar(Keys As Keys, Modifiers As Keys) As String
        Dim result = New KeysConverter().ConvertToString(Keys)
        ' Deux cas : 
        ' - soit c'est une lettre, gérer la minuscule/majuscule
        ' - soit on n'a pas de liste pertinente, on retourne null
        If Not String.IsNullOrEmpty(result) AndAlso Len(result) = 1 Then
            ' Only Shift is checked, so Caps Lock has no effect on the case.
            If (Modifiers And Keys.Shift) <> Keys.Shift Then
                Return result.ToLower()
            Else
                Return result
            End If
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Retourne un texte où les caractère spéciaux de raccourci '&' sont correctement échappés
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function EscapeMnemonic(Text As String) As String
        ' Existing "&&" pairs are first reduced to "&" so they are not doubled twice. "a&b" and
        ' "a&&b" both give "a&&b", so applying this again gives the same text.
        Return Text.Replace("&&", "&").Replace("&", "&&")
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function IsSelected(State As DataGridViewElementStates) As Boolean
        Return (State And DataGridViewElementStates.Selected) = DataGridViewElementStates.Selected
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function IsSelectedState(e As DataGridViewCellPaintingEventArgs) As Boolean
        Return e.State.IsSelected()
    End Function

    ''' <summary>
    ''' Indique si la cellule concernée est une "data cell" - soit une cellule qui ne fait partie ni de l'entête de colonne ni de l'entête de ligne
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function IsDataCell(e As DataGridViewCellPaintingEventArgs) As Boolean
        Return e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0
    End Function

    ' Indique si la cellule concernée est dans l'entête de colonne
    ' Dans le cas contraire, c'est que l'indice de colonne est inférieur à 0
    <Runtime.CompilerServices.Extension()>
    Public Function IsDataHeader(e As DataGridViewCellPaintingEventArgs) As Boolean
        ' The top-left corner header has column index -1 and is excluded.
        Return e.RowIndex = -1 AndAlso e.ColumnIndex >= 0
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Sub Override(baseStyle As DataGridViewCellStyle, style As DataGridViewCellStyle, keepBackColor As Boolean)
        ' Appliquer les options de style dans le style standard - pour les étapes suivantes
        If (style.Font IsNot Nothing) Then baseStyle.Font = style.Font
        ' Comparing with Nothing compares with the type's default value. Colors equal to
        ' Color.Empty, a zero Padding, an alignment of NotSet and a Nothing or empty Format are
        ' never copied. keepBackColor protects both the normal and the selection back color.
        If style.BackColor <> Nothing AndAlso Not keepBackColor Then baseStyle.BackColor = style.BackColor
        If style.SelectionBackColor <> Nothing AndAlso Not keepBackColor Then baseStyle.SelectionBackColor = style.SelectionBackColor
        If style.ForeColor <> Nothing Then baseStyle.ForeColor = style.ForeColor
        If style.SelectionForeColor <> Nothing Then baseStyle.SelectionForeColor = style.SelectionForeColor
        If style.Format <> Nothing Then baseStyle.Format = style.Format
        If style.Padding <> Nothing Then baseStyle.Padding = style.Padding
        If style.Alignment <> Nothing Then baseStyle.Alignment = style.Alignment
    End Sub

    ' Returns the message of the provided exception and its first-level inner message, if any
    <Runtime.CompilerServices.Extension()>
    Public Function ExtendedMessage(ex As Exception) As String
        Dim result = ex.Message
        ' Only the first inner exception is added. Deeper levels are ignored.
        If ex.InnerException IsNot Nothing Then result &= vbCrLf & ex.InnerException.Message
        Return result
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function TrimRight(Rec As Rectangle, Optional width As Integer = 1) As Rectangle
        Return New Rectangle(Rec.Location, New Size(Rec.Width - width, Rec.Height))
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function TrimBottomRight(Rec As Rectangle, Optional width As Integer = 1) As Rectangle
        Return New Rectangle(Rec.Location, New Size(Rec.Width - width, Rec.Height - width))
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function TrimTopLeft(Rec As Rectangle, Optional width As Integer = 1) As Rectangle
        ' Only the origin moves, so the bottom-right corner stays in place.
        Return New Rectangle(New Point(Rec.X + width, Rec.Y + width), New Size(Rec.Width - width, Rec.Height - width))
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function TrimAll(Rec As Rectangle, Optional width As Integer = 1) As Rectangle
        ' Example: (0,0,10,10) with width 1 gives (1,1,8,8). A width over half the size gives
        ' negative dimensions.
        Return New Rectangle(New Point(Rec.X + width, Rec.Y + width), New Size(Rec.Width - 2 * width, Rec.Height - 2 * width))
    End Function

    ''' <summary>
    ''' Retourne le point central du rectangle considéré
    ''' </summary>
    ''' <remarks>[Nécessaire] Fenetre.Location + control.DisplayRectangle.Center()
    ''' Une première solution de calcul du centre tient compte de la largeur bordure à appliquer,
    ''' lorsque l'on connait les dimensions de la fenêtre (form.Size - form.ClientSize)
    ''' Une deuxième solution permet simplement de calculer le centre<para/> 
    ''' On gardera donc uniquement de calcul de la position absolue du centre du contrôle
    ''' </remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function Center(r As Rectangle) As Point
        ' Int floors the half size. A 5x5 rectangle at (0,0) gives (2,2).
        Return New Point(CInt(r.Left + Int(r.Width / 2)), CInt(r.Top + Int(r.Height / 2)))
    End Function

    ''' <summary>Retourne le point en bas à gauche du rectangle considéré</summary>
    <Runtime.CompilerServices.Extension()>
    Public Function BottomLeft(Rec As Rectangle) As Point
        ' Y + Height equals Bottom, one row past the last pixel row of the rectangle.
        Return New Point(Rec.X, Rec.Y + Rec.Height)
    End Function

    ''' <summary>Retourne le point en bas à droite du rectangle considéré</summary>
    <Runtime.CompilerServices.Extension()>
    Public Function BottomRight(Rec As Rectangle) As Point
        Return New Point(Rec.X + Rec.Width, Rec.Y + Rec.Height)
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function TopRight(Rec As Rectangle) As Point
        Return New Point(Rec.X + Rec.Width, Rec.Y)
    End Function

    ' Extrayable de controle vers DalbeTra
    <Runtime.CompilerServices.Extension()>
    Public Function Overlaps(Rec As Rectangle, Rec2 As Rectangle) As Boolean
        Dim left = Math.Max(Rec.X, Rec2.X)
        Dim top = Math.Max(Rec.Y, Rec2.Y)
        Dim right = Math.Min(Rec.Right, Rec2.Right)
        Dim bottom = Math.Min(Rec.Bottom, Rec2.Bottom)
        ' Strict comparisons mean that rectangles which only share an edge do not overlap.
        Return (right > left) And (bottom > top)
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function Overlap(Rec As Rectangle, Rec2 As Rectangle) As Rectangle
        Dim left = Math.Max(Rec.X, Rec2.X)
        Dim top = Math.Max(Rec.Y, Rec2.Y)
        Dim right = Math.Min(Rec.Right, Rec2.Right)
        Dim bottom = Math.Min(Rec.Bottom, Rec2.Bottom)
        ' Rectangle.Empty is returned whenever the two rectangles do not overlap.
        If (right > left) And (bottom > top) Then
            Return New Rectangle(left, top, right - left, bottom - top)
        Else
            Return Rectangle.Empty
        End If
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Function RoundCorner(Rec As Rectangle, Radius As Integer) As GraphicsPath
        Dim Path As New GraphicsPath
        ' Radius sets the width and height of each arc's bounding box, so the visible corner
        ' radius is half of it. With Radius 10 each corner is a quarter circle of radius 5.
        Path.AddArc(Rec.X, Rec.Y, Radius, Radius, 180, 90)                                          'TL
        Path.AddArc(Rec.Right - Radius, Rec.Y, Radius, Radius, 270, 90)                             'TR
        Path.AddArc(Rec.Right - Radius, Rec.Bottom - Radius, Radius, Radius, 0, 90)                 'BR
        Path.AddArc(Rec.X, Rec.Bottom - Radius, Radius, Radius, 90, 90)                             'BL
        Path.CloseFigure()
        Return Path
    End Function

    ''' <summary>
    ''' Indique si le Control est hosté dans un contrôle WindowsFormsHost
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function IsHosted(Control As Control) As Boolean
        ' Issue de DalbeTra\Controls\TabControlEx.vb
        If (Control.Parent Is Nothing) Then
            Return False
        Else
            ' The parent's type is compared by name with WinFormsAdapter, the WindowsFormsHost
            ' assembly's control, which need not be loadable here.
            Return Control.Parent.GetType().FullName = "System.Windows.Forms.Integration.WinFormsAdapter"
        End If
    End Function

    <Runtime.CompilerServices.Extension()>
    Public Sub Clear(Controls As Control.ControlCollection, dispose As Boolean)
        ' The loop runs backwards because removing or disposing a control takes it out of the
        ' collection and shifts the later indices. A disposed control leaves its parent, so both
        ' branches empty the collection.
        For i As Integer = Controls.Count - 1 To 0 Step -1
            If dispose Then
                Controls(i).Dispose()
            Else
                Controls.RemoveAt(i)
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Modifie la Height du TabControl dont la Height est insuffisante pour accueillir son contenu courant
    ''' Une fois la height modifiée de telle sorte que l'intégralité du contenu soit visible, NE modifie plus le Dock ni l'Anchor
    ''' </summary>
    ''' <remarks>Aucune modification de la Width ou de la Location n'est appliquée</remarks>
    <Runtime.CompilerServices.Extension()>
    Public Sub FitControls(TabControl As TabControl, forceLayout As Boolean)
        ' Selecting each page in turn makes its controls load and lay out. The selection handlers
        ' run for every page before the original tab is restored.
        If forceLayout Then
            ' Forcer le layout en rendant visible chaque controle dans les tabpages
            ' C'est pas optimal (ca ne couvre pas le cas où on ajoute un controle puis appelle FitControls) mais ca a le mérite d'être juste
            Dim selectedTab As TabPage = TabControl.SelectedTab
            For Each t As TabPage In TabControl.TabPages
                TabControl.SelectedTab = t
            Next t
            TabControl.SelectedTab = selectedTab
        End If

        ' Formule sioux pour déterminer la padding bottom maximale utile dans un TabControl, ou bien 0 si aucun des onglets n'est non vide
        ' [Width NC pour chaque tabpage][bottom la plus éloignée - height.h] + padding.bottom, ou bien 0 mais une valeur est strictement positive
        Dim bottomPadding = From t As TabPage In TabControl.TabPages
                            From c As Control In t.Controls
                            Select c.Bottom - t.Height + t.Padding.Bottom + TAB_CONTROL_PAGE_BORDERS

        ' Si tous les contrôles sont rendus visibles, tous les onglets sont chargés.
        ' De même certains onglets peuvent être vides
        If bottomPadding.IsNullOrEmpty() Then Exit Sub

        ' Ajouter la padding bottom nécessaire en allongeant le TabControl
        With TabControl
            ' The height changes by the largest overflow over all pages. Example: a control with
            ' bottom 210 on a page 200 high with bottom padding 3 gives 210 - 200 + 3 + 3 = 16, so
            ' the control grows by 16. If every page has spare room, the maximum is negative and
            ' the control shrinks by that amount.
            .Height += bottomPadding.Max()
        End With
    End Sub

    ''' <summary>
    ''' Ajoute aux suggestions de textbox la liste d'items fournie. Si la liste est vide ou nulle, le traitement n'est pas fait.
    ''' </summary>
    ''' <remarks>Le traitement est cumulatif avec la liste déjà en vigueur le cas échéant</remarks>
    <Runtime.CompilerServices.Extension()>
    Public Sub AutoSuggest(textbox As TextBox, items As IEnumerable(Of String))
        ' Déclaration de l'autosuggestion, si nécessaire uniquement
        If Not items.IsNullOrEmptyOrHollow() Then
            ' Each call assigns a new collection, so items from an earlier call are replaced, not
            ' added to. Null, empty or hollow input leaves the current suggestions as they are.
            Dim source = New AutoCompleteStringCollection()
            source.AddRange(items.ToArray())
            textbox.AutoCompleteSource = AutoCompleteSource.CustomSource
            textbox.AutoCompleteCustomSource = source
            textbox.AutoCompleteMode = AutoCompleteMode.Suggest
        End If
    End Sub

    ' Retourne la couleur qui correspond à la couleur de base avec une nuance choisie arbitrairement
    <Runtime.CompilerServices.Extension()>
    Public Function [Shaded](BaseColor As Color, Optional Shade As Byte = 30, Optional Symmetric As Boolean = False) As Color
        ' Symmetric: Retourne la couleur + ou - la nuance selon que la couleur de base est claire (plutot +) ou sombre (plutot -)
        Dim sign = 1
        If Symmetric AndAlso BaseColor.GetBrightness() < 0.5 Then sign = -1
        ' A positive sign darkens. With Symmetric set, colors darker than 0.5 brightness are
        ' lightened instead. Channels are clamped to 0..255, and the result is always opaque.
        ' Example: R = 20 with Shade 30 gives 0.
        Return Color.FromArgb(Math.Min(Math.Max(BaseColor.R - sign * Shade, 0), 255), Math.Min(Math.Max(BaseColor.G - sign * Shade, 0), 255), Math.Min(Math.Max(BaseColor.B - sign * Shade, 0), 255))
    End Function

    ''' <summary>
    ''' Augmente le blanc de la couleur présentée selon une proportion choisie (avec proportionnalité inversée)
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Function Watered(BaseColor As Color, Optional WateringRatio As Double = 0.9) As Color
        ' Retourne la ([wateringRatio]% * [proportion de blanc que contient la couleur de base] en RGB) en blanc et couleur de base pour (1 - [wateringRatio])
        Return Color.FromArgb(CInt(255 * WateringRatio + (1 - WateringRatio) * BaseColor.R), CInt(255 * WateringRatio + (1 - WateringRatio) * BaseColor.G), CInt(255 * WateringRatio + (1 - WateringRatio) * BaseColor.B))
    End Function

    ''' <summary>
    ''' Assigne la couleur de texte la plus contrastée possible pour une couleur de fond BackgroundColor
    ''' </summary>
    ''' <remarks>Utilise la méthode de pondération de la luminance (Y) décrite par Annex 3 sur https://www.w3.org/TR/AERT</remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function BestContractBlackOrWhite(BackgroundColor As Color) As Color
        ' This is a weighted luminance test against 128. Pure red (255,0,0) scores 76.2 and gets
        ' white text. Pure yellow scores 225.9 and gets black text.
        Return If(BackgroundColor.R * 0.299 + BackgroundColor.G * 0.587 + BackgroundColor.B * 0.114 > 128, Color.Black, Color.White)
    End Function

    ''' <summary>
    ''' Teinte l'image avec une autre couleur selon un procédé simple
    ''' </summary>
    ''' <remarks>Si peut être utile : au moment même de ProcessHue se balader sur les pixels (pour plusieurs teintes) est idiot. Les pixels doivent seulement être lus.</remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function Die(Image As Bitmap, DieColor As Color) As Image
        ' The source image is copied, so it is left untouched.
        Dim result As Bitmap = New Bitmap(Image)

        For i As Integer = 0 To result.Width - 1
            For j As Integer = 0 To result.Height - 1
                Dim pix = result.GetPixel(i, j)
                ' Each channel is inverted and then scaled by the die color, and alpha is kept. A
                ' black pixel takes the full die color and a white pixel turns black. A 0 red
                ' channel with a die red of 200 gives 200, and 255 gives 0.
                result.SetPixel(i, j, Color.FromArgb(pix.A, CInt(DieColor.R * (1 - pix.R / 255)), CInt(DieColor.G * (1 - pix.G / 255)), CInt(DieColor.B * (1 - pix.B / 255))))
            Next j
        Next i

        Return result
    End Function

    ''' <summary>
    ''' Ajout dynamique de contenu dans un TextBox à liste (Utilisé pour des formules par exemple)
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Sub InsertTextInPlace(Texbox As TextBox, Insert As String)
        Dim start = Texbox.SelectionStart
        Dim length = Texbox.SelectionLength
        Dim text = Texbox.Text
        ' Retrait du contenu sélectionné (résultat dans text)
        If length > 0 Then text = Texbox.Text.Remove(start, length)
        ' Sélection insérée au point d'insertion (résultat dans text)
        text = text.Insert(start, Insert)
        ' Assignation du nouveau texte et placement du pointeur après le point d'insertion
        Texbox.Text = text
        ' Setting Text resets the caret, so the caret is placed after the inserted text only once
        ' the text is assigned.
        Texbox.SelectionStart = start + Insert.Length
    End Sub

    ''' <summary>
    ''' Retourne un DataTable contenant pour chaque colonne du DataGridView : (Index/DisplayIndex/Name/Visible/Frozen)
    ''' </summary>
    ''' <returns>
    ''' <list type="bullet">
    ''' <item>Index</item>
    ''' <item>DisplayIndex</item>
    ''' <item>Name</item>
    ''' <item>Visible</item>
    ''' <item>Frozen</item>
    ''' </list>
    ''' </returns>
    <Runtime.CompilerServices.Extension()>
    Public Function GetColumnInfo(Grid As DataGridView) As DataTable
        Dim result = New DataTable
        ' Columns added by name alone are string columns, so every value is stored as text.
        result.Columns.Add("Index")
        result.Columns.Add("DisplayIndex")
        result.Columns.Add("Name")
        result.Columns.Add("Visible")
        result.Columns.Add("Frozen")
        For Each c As DataGridViewColumn In Grid.Columns
            result.Rows.Add(c.Index, c.DisplayIndex, c.Name, c.Visible, c.Frozen)
        Next c

        Return result
    End Function

    ''' <summary>
    ''' Insère le nouvel élément immédiatement avant l'élément choisi
    ''' </summary>
    ''' <remarks>Si l'élément choisi n'appartient pas à la collection, placement en tête</remarks>
    <Runtime.CompilerServices.Extension()>
    Public Sub InsertBefore(Items As ToolStripItemCollection, item As ToolStripItem, before As ToolStripItem)
        ' IndexOf gives -1 when before is absent, which clamps to 0 and inserts at the head.
        Items.Insert(Math.Max(0, Items.IndexOf(before)), item)
    End Sub

    ''' <summary>
    ''' Injecte dans un template HTML des messages d'une Row : les noms de colonne délimités par accolades {} sont remplacés par la valeur de la cellule dans la ligne
    ''' </summary>
    ''' <remarks>Peut s'appliquer à la publication de message HTML sur BIMData</remarks>
    <Runtime.CompilerServices.Extension()>
    Public Function InjectHtml(template As String, row As DataRow, Optional layout As SensLayout = Nothing) As String
        ' Sortie par défaut : template HTML non modifié (pas de ligne)
        Dim result As String = template

        ' A null row returns the template unchanged, with every placeholder kept.
        If row Is Nothing Then Return result

        ' Traitement du template HTML. Pour chaque colonne portant un nom propre contenu dans le template html
        ' - Récupération de la valeur associée à la cellule (!Vide -> Non modifié)
        ' - Formatter les valeurs prévues au formatage formatables
        ' - S'il s'agit d'un hyperlien, créer les balises <a href></a> pour chaque adresse

        For Each columnName In TableUtils.UserColumns(row.Table).Select(Function(c As DataColumn) c.ColumnName)
            ' Saut si le nom de colonne N'EST PAS entre accolades
            If Not template.Contains(String.Format("{{{0}}}", columnName), StringComparison.InvariantCultureIgnoreCase) Then Continue For

            ' Récupération du formattage, si nécessaire
            Dim columnLayout As SensLayoutColumn = layout?.GetLayoutColumn(columnName)
            Dim format As String = If(columnLayout Is Nothing, Nothing, DirectCast(columnLayout, ColumnStyle).StringFormat)

            ' Récupération de la valeur contenue à l'injection de la ligne
            Dim sourceObject As Object = row(columnName)
            Dim value As String
            If sourceObject Is Nothing OrElse IsDBNull(sourceObject) Then
                ' Valeur vide : laisse apparaitre ""
                value = ""
            ElseIf Not String.IsNullOrEmpty(format) Then
                Select Case (columnLayout.Type)
                    Case DalbeTraDataType.Number
                        value = CType(sourceObject, Double).ToString(format)
                    Case DalbeTraDataType.Date
                        value = CType(sourceObject, Date).ToString(format)
                    Case DalbeTraDataType.Time
                        value = CType(sourceObject, TimeSpan).ToString(format)
                    Case Else
                        value = sourceObject.ToString()
                End Select
            Else
                ' Stockage dans une variable typée selon le type souhaité
                value = sourceObject.ToString()
            End If

            If columnLayout IsNot Nothing AndAlso DirectCast(columnLayout, ColumnStyle).IsHyperlink Then
                Dim displayText = value
                If Not String.IsNullOrEmpty(DirectCast(columnLayout, ColumnStyle).LinkDisplayText) Then
                    ' On a spécifié affichage d'un seul lien, le texte du lien spécifié (sans traitement à gérer)
                    displayText = DirectCast(columnLayout, ColumnStyle).LinkDisplayText
                    ' LinkDisplayText works as literal text unless a column has that name. In that
                    ' case the cell's value for this row is used.
                    If TableUtils.HasColumn(row.Table, DirectCast(columnLayout, ColumnStyle).LinkDisplayText) Then
                        ' On a spécifié l'affichage d'un texte lui-meme contenu dans une cellule
                        displayText = row(DirectCast(columnLayout, ColumnStyle).LinkDisplayText)?.ToString()
                    End If
                End If
                Dim urls As List(Of NamedUrl) = GuiUtilities.ParseNamedUrls(value, displayText)

                Dim insertion As String = ""
                ' When no URL is parsed, the placeholder stays in the output as it is.
                If urls.Count > 0 Then
                    ' Both URL and name are HTML-encoded. Several links are joined with line
                    ' breaks.
                    insertion = String.Join("<br>", urls.Select(Function(u As NamedUrl) String.Format("<a href='{0}' target='_blank'>{1}</a>", WebUtility.HtmlEncode(u.Url), WebUtility.HtmlEncode(u.Name))))
                    ' Injection du creux HTML
                    result = result.Replace(String.Format("{{{0}}}", columnName), insertion)
                End If
            Else
                ' Injection du creux HTML
                result = result.Replace(String.Format("{{{0}}}", columnName), WebUtility.HtmlEncode(value))
            End If

            ' Gestion des couleurs de fond et contours le cas échéant Propriétés modifiées {colName.BackgroundColor} et {colName.FontColor}
            Dim columnColorFilter As ColorFilter = layout?.GetColumnColorFilter(columnName)
            If columnColorFilter IsNot Nothing Then
                ' Color handling is the last step of the loop, so Continue For here only skips
                ' colors. FontColor is filled only when the BackgroundColor placeholder is present
                ' and a color is assigned.
                If Not template.Contains(String.Format("{{{0}.BackgroundColor}}", columnName), StringComparison.InvariantCultureIgnoreCase) Then
                    Continue For
                End If
                Dim colorValue As ColorValue = columnColorFilter.GetColorValue({row}, columnColorFilter.GetColorValues(ColorQueryOptions.AllValues), Nothing)
                ' Saut si la couleur n'est pas attribuée
                If colorValue Is Nothing Then Continue For
                result = result.Replace(String.Format("{{{0}.BackgroundColor}}", columnName), String.Format("rgb({0},{1},{2})", colorValue.Color.R, colorValue.Color.G, colorValue.Color.B))
                If Not template.Contains(String.Format("{{{0}.FontColor}}", columnName), StringComparison.InvariantCultureIgnoreCase) Then Continue For
                ' Injection du creux couleur de texte si nécessaire et que la couleur est assignée
                Dim fontColor As Color = BestContractBlackOrWhite(colorValue.Color)
                result = result.Replace(String.Format("{{{0}.FontColor}}", columnName), String.Format("rgb({0},{1},{2})", fontColor.R, fontColor.G, fontColor.B))
            End If
        Next columnName

        Return result
    End Function

    ''' <summary>Renvoyer tous les nœuds d'arborescence desous le nœud choisi</summary>
    ''' <param name="CheckedOnly">Indique si les descendants doivent être exclusivement recherchés parmi les noeuds cochés</param>
    ''' <returns>Un énumérable de TreeNodes avec les descendants du noeud choisi</returns>
    <Runtime.CompilerServices.Extension()>
    Public Iterator Function Descendants(Nodes As TreeNodeCollection, Optional CheckedOnly As Boolean = False) As IEnumerable(Of TreeNode)
        For Each node As TreeNode In Nodes
            ' An unchecked node is skipped together with its whole subtree, even when some of its
            ' children are checked.
            If CheckedOnly AndAlso Not node.Checked Then
                Continue For
            End If

            ' Renvoyer les descendants directs
            Yield node

            ' Renvoyer les descendants des descendants
            For Each child In node.Nodes.Descendants(CheckedOnly)
                ' The order is depth-first: each node comes before its descendants.
                Yield child
            Next
        Next
    End Function

    ''' <summary>True when ancestor is the node itself or one of the nodes above it.</summary>
    <Runtime.CompilerServices.Extension()>
    Public Function IsAncestorOrSelf(node As TreeNode, ancestor As TreeNode) As Boolean
        While node IsNot Nothing
            If node Is ancestor Then Return True
            node = node.Parent
        End While
        Return False
    End Function

End Module
End Namespace
