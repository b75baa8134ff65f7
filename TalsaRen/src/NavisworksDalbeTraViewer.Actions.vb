' Drives camera framing, appearance changes, color filters, model export, image rendering and
' transfer persistence for the Navisworks viewer, working on the active document.
' ReframeOnSelection sends the current selection to one of three camera routines. Each routine
' edits a copy of the current viewpoint and writes it back with CopyFrom. The appearance and
' filter methods open a progress bar in a Try block and close it in the Finally block, so the bar
' also ends on an early Return or an exception. The color filters resolve data rows to model paths
' through the RowsItemsMap that GetMap keeps for each IDMatch. They build up displayed and colored
' selections, and hide or show those sets only once all values are processed.
Imports Pango.Navisworks
Imports DalbeTra.Api
Imports Autodesk.Navisworks.Api.ComApi
Imports Autodesk.Navisworks.Api.Interop.ComApi
Imports Autodesk.Navisworks.Api
Imports Autodesk.Navisworks.Api.DocumentParts
Imports System.Text

Imports System.Math
Partial Public Class NavisworksDalbeTraViewer

#Region "Actions"
    ''' <summary>
    ''' Returns without touching the camera when the selection is Nothing or empty, so the routines
    ''' below can read Items(0) safely. FrontRightTop goes to the oblique 3D fit with teta and phi
    ''' both at PI/4 (45 degrees). Inside puts the camera in the box. Every other mode, BestFit,
    ''' Plan and Elevation included, goes to the axis-aligned plane fit.
    ''' </summary>
    Public Overrides Sub ReframeOnSelection(FitMode As DalbeTra.Api.ReframeMode, FitRatio As Double)
        Dim MyItemColletion = Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentSelection.SelectedItems
        If MyItemColletion Is Nothing OrElse MyItemColletion.Count = 0 Then
            'nothing to do here
            Return
        End If
        Select Case FitMode
            Case DalbeTra.Api.ReframeMode.FrontRightTop
                ReframeOnItems3D(MyItemColletion, FitRatio, PI / 4, PI / 4)
            Case DalbeTra.Api.ReframeMode.Inside
                MoveInsideItems(MyItemColletion)
            Case Else
                ReframeOnItemsPlane(MyItemColletion, FitMode, FitRatio)
        End Select
    End Sub

    ''' <summary>
    ''' Reframing is always offered by this viewer, whatever document is loaded.
    ''' </summary>
    Public Overrides ReadOnly Property CanReframe As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Fits the selection's bounding box into the current view. It first picks an eye direction and
    ''' an up vector, then measures the box as a screen width, a screen height and a depth along
    ''' that direction. It then either moves a perspective camera back, or sets the orthographic
    ''' view height, so that the limiting extent fills FitRatio of the view. The FrontRightTop
    ''' branch is reached only when this public method is called directly with that mode, because
    ''' ReframeOnSelection routes FrontRightTop elsewhere.
    ''' </summary>
    Public Sub ReframeOnItemsPlane(Items As ModelItemCollection, FitMode As DalbeTra.Api.ReframeMode, FitRatio As Double)

        'Current selection bounding box
        Dim PosBox As BoundingBox3D = Items.BoundingBox(True)

        'Box Center
        Dim boxCenter As Autodesk.Navisworks.Api.Point3D = PosBox.Center()

        'Fetch the current viewpoint object
        Dim CurrViewpoint As Viewpoint = Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentViewpoint.Value

        'Create a copy of the current viewpoint
        Dim NewViewponint As Viewpoint = CurrViewpoint.CreateCopy()

        Dim fm = FitMode
        ' BestFit picks Elevation when the box is taller than either horizontal side, and Plan
        ' otherwise. For example, a 10 x 2 x 5 box (X, Y, Z) has Z = 5 > Y = 2 and gets Elevation.
        ' A 10 x 8 x 3 box gets Plan.
        If FitMode = DalbeTra.Api.ReframeMode.BestFit Then
            If PosBox.Size.Z > PosBox.Size.X OrElse PosBox.Size.Z > PosBox.Size.Y Then
                fm = DalbeTra.Api.ReframeMode.Elevation
            Else
                fm = DalbeTra.Api.ReframeMode.Plan
            End If
        End If

        'Parameters for the reframe algorithm
        Dim Height As Double = 0
        Dim Width As Double = 0
        Dim Depth As Double = 0
        Dim eyeXYZ As Vector3D = Nothing
        Dim UpVect As UnitVector3D = Nothing

        Select Case fm

            Case DalbeTra.Api.ReframeMode.Plan
                ' ImgLand is True when the footprint is at least as wide in X as in Y. A square
                ' footprint counts as landscape.
                Dim ImgLand As Boolean = (PosBox.Size.X >= PosBox.Size.Y)
                ' Matches the footprint's orientation to the view's. When both are landscape or
                ' both portrait, X runs across the screen with +Y up; otherwise the view turns 90
                ' degrees so Y runs across with +X up. Example: aspect 1.6 with a 20 x 5 footprint
                ' gives Width 20, Height 5, up +Y. Aspect 0.6 with the same footprint gives Width
                ' 5, Height 20, up +X.
                If (CurrViewpoint.AspectRatio >= 1 AndAlso ImgLand) OrElse (CurrViewpoint.AspectRatio < 1 AndAlso Not ImgLand) Then
                    Width = PosBox.Size.X
                    Height = PosBox.Size.Y
                    UpVect = New UnitVector3D(0, 1, 0)
                Else
                    Width = PosBox.Size.Y
                    Height = PosBox.Size.X
                    UpVect = New UnitVector3D(1, 0, 0)
                End If
                Depth = PosBox.Size.Z
                ' The eye sits above the box along +Z, so plan views always look straight down.
                eyeXYZ = New UnitVector3D(0, 0, 1)

            Case DalbeTra.Api.ReframeMode.Elevation
                Height = PosBox.Size.Z
                ' Elevation looks at the wider vertical face. When X is the longer side the eye
                ' lies along +Y, X spans the screen and Y becomes depth; otherwise the eye lies
                ' along +X and Y spans the screen.
                If PosBox.Size.X >= PosBox.Size.Y Then
                    Width = PosBox.Size.X
                    Depth = PosBox.Size.Y
                    eyeXYZ = New UnitVector3D(0, 1, 0)
                Else
                    Width = PosBox.Size.Y
                    Depth = PosBox.Size.X
                    eyeXYZ = New UnitVector3D(1, 0, 0)
                End If
                ' Uses the first selected item's model up vector when one is defined, and world +Z
                ' otherwise. Items(0) is safe because callers in this class pass a non-empty
                ' collection.
                If Items(0).HasModel AndAlso Items(0).Model.HasUpVector Then
                    UpVect = Items(0).Model.UpVector
                Else
                    UpVect = New UnitVector3D(0, 0, 1)
                End If

            Case DalbeTra.Api.ReframeMode.FrontRightTop
                ' Width is the horizontal footprint seen along the 45-degree diagonal. For X = Y =
                ' 10, Width = 20 * 0.7071 = 14.14.
                Width = (PosBox.Size.X + PosBox.Size.Y) * Sqrt(2) / 2
                Dim r As Double = Sqrt(PosBox.Size.X ^ 2 + PosBox.Size.Y ^ 2 + PosBox.Size.Z ^ 2)
                ' The Z <> 0 test keeps the division inside Cos from running on a flat box; a flat
                ' box uses r * sqrt(2) / 2 instead.
                If PosBox.Size.Z <> 0 Then
                    Height = r * Cos(Sqrt(PosBox.Size.X ^ 2 + PosBox.Size.Y ^ 2) / PosBox.Size.Z) * Sqrt(2) / 2
                Else
                    Height = r * Sqrt(2) / 2
                End If
                ' Depth stays zero for this mode, so the perspective distance below gets no extra
                ' half-depth back-off.
                Depth = 0
                ' The eye direction is the normalized (1, 1, 1) diagonal, in front of the box, to
                ' the right and above it.
                eyeXYZ = New Vector3D(1, 1, 1).Normalize

                If Items(0).HasModel AndAlso Items(0).Model.HasUpVector Then
                    UpVect = Items(0).Model.UpVector
                Else
                    UpVect = New UnitVector3D(0, 0, 1)
                End If

            ' Any other mode reaching here, such as Inside, returns without changing the
            ' viewpoint.
            Case Else
                'Should not occur
                Return

        End Select

        'Viewpoint Distance
        Dim ViewpointDistance As Double = 0

        ' Perspective: the camera distance comes from the half vertical field angle. Horizontal
        ' coverage per unit distance is AspectRatio times that of the vertical, so a box wider
        ' than the view's aspect is fitted by its width. Example: Height 10, FitRatio 1,
        ' HeightField PI/3 gives tan(PI/6) = 0.577 and a distance of 10 / 1.155 = 8.66. Half the
        ' depth is then added so the distance counts from the box's near face.
        If NewViewponint.Projection = Autodesk.Navisworks.Api.ViewpointProjection.Perspective Then
            ' A zero Height makes Width / Height Infinity, or NaN when Width is also zero. Double
            ' division allows this without an exception, and the comparison then picks the branch.
            If Width / Height > CurrViewpoint.AspectRatio Then
                ViewpointDistance = Width / (2 * FitRatio * CurrViewpoint.AspectRatio * Tan(CurrViewpoint.HeightField / 2))
            Else
                ViewpointDistance = Height / (2 * FitRatio * Tan(CurrViewpoint.HeightField / 2))
            End If
            ViewpointDistance += Depth / 2
        Else
            ' Orthographic: the code treats HeightField as a length. Setting it to the limiting
            ' extent divided by FitRatio sets the visible size. The camera distance does not
            ' change the apparent size, so a fixed distance of 1 is enough to place the eye.
            If Width / Height > CurrViewpoint.AspectRatio Then
                NewViewponint.HeightField = Width / FitRatio / CurrViewpoint.AspectRatio
            Else
                NewViewponint.HeightField = Height / FitRatio
            End If
            ViewpointDistance = 1
        End If

        'Compute position of the viewpoint after reframe
        NewViewponint.Position = boxCenter.Add(ViewpointDistance * eyeXYZ)

        'Point the viewpoint to the center of the current selection
        NewViewponint.PointAt(boxCenter)

        '  Align the up vector to the select up axis
        NewViewponint.AlignUp(UpVect)

        'Update focal distance
        NewViewponint.FocalDistance = New Vector3D(boxCenter.X - NewViewponint.Position.X, boxCenter.Y - NewViewponint.Position.Y, boxCenter.Z - NewViewponint.Position.Z).Length()

        ' Writing the edited copy back is what makes the change visible. FocusOnCurrentSelection
        ' on the first view then runs on top of the computed framing.
        Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentViewpoint.CopyFrom(NewViewponint)
        Autodesk.Navisworks.Api.Application.ActiveDocument.Views.Item(0).FocusOnCurrentSelection()

    End Sub

    ''' <summary>
    ''' Frames the selection from an oblique direction set by two angles, teta about world Z and phi
    ''' about a tilted horizontal axis. Box edge vectors are rotated into view space with
    ''' RotateVector3D. The code scales each against the frustum slopes to find the back-off
    ''' distance each edge needs. The largest one becomes MaxRatio, and lateral offsets (Views,
    ''' View_Center) are solved so the box stays inside the frustum at that distance. The result is
    ''' turned back into world space as the eye position.
    ''' </summary>
    Public Sub ReframeOnItems3D(Items As ModelItemCollection, FitRatio As Double, teta As Double, phi As Double)

        Dim sb As New StringBuilder

        'Current selection bounding box
        Dim PosBox As BoundingBox3D = Items.BoundingBox(True)

        'Box Center = Center of the item that have been selected
        Dim boxCenter As Autodesk.Navisworks.Api.Point3D = PosBox.Center()

        'Extrating the (Width, Height, Depth) from the current selection
        Dim Width As Double = PosBox.Size.X
        Dim Height As Double = PosBox.Size.Y
        Dim Depth As Double = PosBox.Size.Z

        ' angleTeta is shifted by -PI/2 from teta. With teta = PI/4 it is -3PI/4, and rotating
        ' world X by +3PI/4 about Z gives directionPhi of about (-0.707, 0.707, 0), the axis for
        ' the phi tilt.
        Dim angleTeta As Double = -PI / 2 - teta
        Dim directionTeta As New UnitVector3D(0, 0, 1)
        Dim anglePhi As Double = phi
        Dim directionPhi As New UnitVector3D(RotateVector3D(New UnitVector3D(1, 0, 0), -angleTeta, directionTeta))
        sb.Append("URphi:")
        sb.AppendLine(directionPhi.ToString)

        'Creating a copy of the current viewpoint
        Dim NewViewponint As Viewpoint = Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentViewpoint.Value.CreateCopy()

        ' newViewpointWidth1 is the horizontal half-extent per unit of focal distance, scaled by
        ' FitRatio; it acts as the slope of the side frustum planes. newViewpointWidth2 below does
        ' the same for the vertical extent.
        Dim newViewpointWidth1 As Double = FitRatio * NewViewponint.HorizontalExtentAtFocalDistance / (2 * NewViewponint.FocalDistance)

        '1/ CHOOSE THE CLOSEST AXIS TO THE SELECTION (AC, AB OR BC)

        Dim AC As Vector3D = RotateVector3D(RotateVector3D(New Vector3D(-Width, Height, 0), anglePhi, directionPhi), angleTeta, directionTeta)
        Dim AB As Vector3D = RotateVector3D(RotateVector3D(New Vector3D(0, Height, 0), anglePhi, directionPhi), angleTeta, directionTeta)
        Dim BC As Vector3D = RotateVector3D(RotateVector3D(New Vector3D(-Width, 0, 0), anglePhi, directionPhi), angleTeta, directionTeta)
        sb.AppendLine()
        sb.AppendLine("Vectors:")
        sb.AppendLine("AC: " & AC.ToString)
        sb.AppendLine("AB: " & AB.ToString)
        sb.AppendLine("BC: " & BC.ToString)
        'Deducing the "innerline" where the selection must be contained horizontally
        Dim HinnerAC = (AC.X / newViewpointWidth1 - AC.Y) / 2 + AB.Y
        Dim HinnerAB = (AB.X / newViewpointWidth1 + AB.Y) / 2
        Dim HinnerBC = (BC.X / newViewpointWidth1 - BC.Y) / 2

        '2/ DEDUCE THE SELECTION HEIGHT ACCORDING TO ITS WIDTH FROM THE FITRATIO
        Dim Hinner As Double = Max(Max(HinnerAC, HinnerAB), HinnerBC)
        Dim newViewpointWidth2 As Double = FitRatio * NewViewponint.VerticalExtentAtFocalDistance / (2 * NewViewponint.FocalDistance)

        Dim BiD As Vector3D = RotateVector3D(RotateVector3D(New Vector3D(-Width, -Height, Depth), anglePhi, directionPhi), angleTeta, directionTeta)
        Dim BiB As Vector3D = RotateVector3D(RotateVector3D(New Vector3D(0, 0, Depth), anglePhi, directionPhi), angleTeta, directionTeta)
        sb.AppendLine("BiD: " & BiD.ToString)
        sb.AppendLine("BiB: " & BiB.ToString)

        Dim VinnerBiD As Double = (BiD.Z / newViewpointWidth2 - BiD.Y) / 2 + BiB.Y
        Dim VinnerBiB = (BiB.Z / newViewpointWidth2 + BiB.Y) / 2
        Dim Vinner As Double = Max(VinnerBiD, VinnerBiB)

        '3. READJUST THE MINIMUM OF THE VIEWPOINT DIMENSION
        Dim MaxRatio As Double
        sb.AppendLine()
        sb.AppendLine("Dimensionning:")
        Dim Views As Double
        Dim View_Center As Double
        ' Whichever direction needs more back-off becomes MaxRatio. The other direction's slope is
        ' then recomputed at that distance, so its offset (View_Center or Views) centers the box
        ' on that axis and does not use the other direction's fit.
        If Hinner >= Vinner Then
            Dim MaxRatioAb As Double = Hinner
            MaxRatio = Hinner

            ' Select Case on a Double matches by equality, so the branch taken is the candidate
            ' whose value produced the maximum. On a tie the first listed case wins.
            Select Case MaxRatioAb
                Case HinnerAC
                    Views = (newViewpointWidth1 * AC.Y - AC.X) / 2 + AB.X
                    sb.Append("H-AC")
                Case HinnerAB
                    Views = (newViewpointWidth1 * AB.Y + AB.X) / 2
                    sb.Append("H-AB")
                Case HinnerBC
                    Views = (newViewpointWidth1 * BC.Y - BC.X) / 2
                    sb.Append("H-BC")
                Case Else
                    'Should not happen
            End Select

            'BONUS
            If VinnerBiD >= VinnerBiB Then
                ' The vertical slope is solved for the horizontally fixed MaxRatio before
                ' View_Center is computed from it.
                newViewpointWidth2 = BiD.Z / ((MaxRatio - BiB.Y + BiD.Y / 2) * 2)
                View_Center = (newViewpointWidth2 * BiD.Y - BiD.Z) / 2 + BiB.Z
                sb.AppendLine("; V-BiD")
            Else
                newViewpointWidth2 = BiB.Z / ((MaxRatio - BiB.Y / 2) * 2)
                View_Center = (newViewpointWidth2 * BiB.Y + BiB.Z) / 2
                sb.AppendLine("; V-BiB")
            End If
        Else
            MaxRatio = Vinner
            If VinnerBiD >= VinnerBiB Then
                View_Center = (newViewpointWidth2 * BiD.Y - BiD.Z) / 2 + BiB.Z
                sb.Append("V-BiD")
            Else
                View_Center = (newViewpointWidth2 * BiB.Y + BiB.Z) / 2
                sb.Append("V-BiB")
            End If

            ' Both branches fix MaxRatio first and then derive the offsets, so the order of these
            ' steps matters.
            Dim MaxRatioAbOff As Double = Hinner
            Select Case MaxRatioAbOff
                Case HinnerAC
                    newViewpointWidth1 = AC.X / ((MaxRatio - AB.Y + AC.Y / 2) * 2)
                    Views = (newViewpointWidth1 * AC.Y - AC.X) / 2 + AB.X
                    sb.AppendLine("; H-AC")
                Case HinnerAB
                    newViewpointWidth1 = AB.X / ((MaxRatio - AB.Y / 2) * 2)
                    Views = (newViewpointWidth1 * AB.Y + AB.X) / 2
                    sb.AppendLine("; H-AB")
                Case HinnerBC
                    newViewpointWidth1 = BC.X / ((MaxRatio + BC.Y / 2) * 2)
                    Views = (newViewpointWidth1 * BC.Y - BC.X) / 2
                    sb.AppendLine("; H-BC")
                Case Else
                    'Should not happen
            End Select
        End If

        ' The view-space offset (sideways Views, back MaxRatio, vertical View_Center) is rotated
        ' back to world by undoing teta and then phi. It is added to boxCenter plus half the box
        ' size, which is the box's maximum corner.
        Dim eyeXYZ As Vector3D = RotateVector3D(RotateVector3D(New Vector3D(-Views, -MaxRatio, -View_Center), -angleTeta, directionTeta), -anglePhi, directionPhi)
        Dim displacement As Vector3D = New Vector3D(Width / 2, Height / 2, Depth / 2)

        'Computing the new position of the viewpoint after reframing
        NewViewponint.Position = boxCenter.Add(displacement).Add(eyeXYZ)

        'Point the viewpoint to the center of the current selection
        Dim ViewDir As Vector3D = RotateVector3D(RotateVector3D(New UnitVector3D(0, 1, 0), -angleTeta, directionTeta), -anglePhi, directionPhi)
        NewViewponint.AlignDirection(ViewDir)

        'Align the up vector to the Z (up) axis
        NewViewponint.AlignUp(New UnitVector3D(0, 0, 1))

        'Update focal distance
        NewViewponint.FocalDistance = New Vector3D(boxCenter.X - NewViewponint.Position.X, boxCenter.Y - NewViewponint.Position.Y, boxCenter.Z - NewViewponint.Position.Z).Length()
        sb.AppendLine()
        sb.AppendLine("View Alignment:")
        sb.AppendLine(ViewDir.ToString)

        Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentViewpoint.CopyFrom(NewViewponint)

    End Sub

    ''' <summary>
    ''' Rotates v by angle radians about the unit axis u using the Rodrigues rotation matrix,
    ''' counter-clockwise when looking down u toward the origin. u must be unit length or the result
    ''' is scaled and skewed. Example: v = (1, 0, 0), u = (0, 0, 1), angle = PI/2 gives (0, 1, 0).
    ''' </summary>
    Private Function RotateVector3D(v As Vector3D, angle As Double, u As UnitVector3D) As Vector3D
        Dim cosA As Double = Cos(angle)
        Dim sinA As Double = Sin(angle)
        Return New Vector3D((cosA + u.X ^ 2 * (1 - cosA)) * v.X + (u.X * u.Y * (1 - cosA) - u.Z * sinA) * v.Y + (u.X * u.Z * (1 - cosA) + u.Y * sinA) * v.Z,
                            (u.Y * u.X * (1 - cosA) + u.Z * sinA) * v.X + (cosA + u.Y ^ 2 * (1 - cosA)) * v.Y + (u.Y * u.Z * (1 - cosA) - u.X * sinA) * v.Z,
                            (u.Z * u.X * (1 - cosA) - u.Y * sinA) * v.X + (u.Z * u.Y * (1 - cosA) + u.X * sinA) * v.Y + (cosA + u.Z ^ 2 * (1 - cosA)) * v.Z)
    End Function

    ''' <summary>
    ''' Moves the eye to the center of the selection's bounding box and keeps the current view
    ''' direction and field settings. It only re-levels the up vector from the first item's model,
    ''' or uses +Z when the model has none.
    ''' </summary>
    Private Sub MoveInsideItems(Items As ModelItemCollection)
        Dim PosBox As BoundingBox3D = Items.BoundingBox(True)
        Dim boxCenter As Point3D = PosBox.Center

        Dim CurrViewpoint As Viewpoint = Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentViewpoint.Value
        Dim NewViewponint As Viewpoint = CurrViewpoint.CreateCopy

        NewViewponint.Position = boxCenter

        Dim upV As Autodesk.Navisworks.Api.Vector3D
        If Items(0).HasModel AndAlso Items(0).Model.HasUpVector Then
            upV = Items(0).Model.UpVector
        Else
            upV = New Autodesk.Navisworks.Api.UnitVector3D(0, 0, 1)
        End If
        NewViewponint.AlignUp(upV)

        Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentViewpoint.CopyFrom(NewViewponint)

    End Sub

    ''' <summary>
    ''' Shows the selection and hides everything else. The current selection is made visible through
    ''' the interop state; its materials are reset when requested. The collection is then inverted
    ''' so the same object holds every other item, and those items are hidden.
    ''' </summary>
    Public Overrides Sub HideUnselected(ResetAppearanceOfVisible As Boolean)

        If Not CanChangeAppearances OrElse Not HasSelection Then
            Return
        End If

        ' Toggles progress bar display
        Dim pb As Autodesk.Navisworks.Api.Progress = Nothing

        Try
            pb = Autodesk.Navisworks.Api.Application.BeginProgress()

            Dim doc As Document = Autodesk.Navisworks.Api.Application.ActiveDocument
            Dim mySelectionPart As DocumentCurrentSelection = doc.CurrentSelection
            If mySelectionPart.IsEmpty Then
                Return
            End If

            ' Works on the collection from Utilities.FastCopy instead of the live selection,
            ' because Invert further down changes the collection it is called on.
            Dim UnSelectedItems = Utilities.FastCopy(mySelectionPart.SelectedItems)
            Dim mySelection = New SelectionSet(doc.CurrentSelection.SelectedItems)
            Autodesk.Navisworks.Api.Interop.LcOpSelectionSetsElement.MakeVisible(CType(Autodesk.Navisworks.Api.Application.MainDocument.State, Autodesk.Navisworks.Api.Interop.LcOpState), mySelection)


            ' ResetMaterials runs before Invert, so it affects the selected items and not the ones
            ' about to be hidden.
            If ResetAppearanceOfVisible Then
                Utilities.ResetMaterials(doc, UnSelectedItems)
            End If
            UnSelectedItems.Invert(doc)

            doc.Models.SetHidden(UnSelectedItems, True)

            Autodesk.Navisworks.Api.Application.EndProgress()

        Finally
            If pb IsNot Nothing AndAlso Not pb.IsDisposed Then
                Autodesk.Navisworks.Api.Application.EndProgress()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Unhides everything, resets the selected items' materials, and then overrides the color of
    ''' every unselected item. Transparency is overridden only when the color is not fully opaque.
    ''' For example, an alpha of 128 sets a partial transparency, while an alpha of 255 keeps the
    ''' items' current transparency.
    ''' </summary>
    Public Overrides Sub ColorizeUnselected(Color As System.Drawing.Color)

        If Not CanChangeAppearances OrElse Not HasSelection Then
            Return
        End If
        ' Toggles progress bar display
        Dim pb As Autodesk.Navisworks.Api.Progress = Nothing

        Try
            pb = Autodesk.Navisworks.Api.Application.BeginProgress()

            Dim doc As Document = Autodesk.Navisworks.Api.Application.ActiveDocument
            Dim mySelectionPart As DocumentCurrentSelection = doc.CurrentSelection
            If mySelectionPart.IsEmpty Then
                Return
            End If

            Dim UnSelectedItems = Utilities.FastCopy(mySelectionPart.SelectedItems)

            ' Everything is unhidden first, so items hidden by an earlier HideUnselected show up
            ' again with the override color.
            doc.Models.ResetAllHidden()
            Utilities.ResetMaterials(doc, UnSelectedItems)
            UnSelectedItems.Invert(doc)

            Utilities.OverrideColor(doc, UnSelectedItems, Utilities.ToNavisworksRGBColor(Color))
            If Color.A < 255 Then
                Utilities.OverrideTransparency(doc, UnSelectedItems, Utilities.ToNavisworksTransparency(Color))
            End If

            'Set Current viewpoint to Shaded if necessary
            SetViewpointShadedMode()

        Finally
            If pb IsNot Nothing AndAlso Not pb.IsDisposed Then
                Autodesk.Navisworks.Api.Application.EndProgress()
            End If
        End Try

    End Sub

    Public Overrides Sub UncolorizeAll()

        If Not CanChangeAppearances Then
            Return
        End If

        ' Toggles progress bar display
        Dim pb As Autodesk.Navisworks.Api.Progress = Nothing

        Try
            pb = Autodesk.Navisworks.Api.Application.BeginProgress()

            ' Passes Nothing as the item set, so this call does not limit the reset to the
            ' selection.
            Utilities.ResetMaterials(Autodesk.Navisworks.Api.Application.ActiveDocument, Nothing)

        Finally
            If pb IsNot Nothing AndAlso Not pb.IsDisposed Then
                Autodesk.Navisworks.Api.Application.EndProgress()
            End If
        End Try

    End Sub

    Public Overrides Sub UnhideAll()

        If Not CanChangeAppearances Then
            Return
        End If

        Dim pb As Autodesk.Navisworks.Api.Progress = Nothing

        Try
            pb = Autodesk.Navisworks.Api.Application.BeginProgress()
            'Clear model hidden flag
            Autodesk.Navisworks.Api.Application.ActiveDocument.Models.ResetAllHidden()

        Finally
            If pb IsNot Nothing AndAlso Not pb.IsDisposed Then
                Autodesk.Navisworks.Api.Application.EndProgress()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Finds the IDMatch bound to the filter's view. When there is none, it throws
    ''' ArgumentNullException against the filter argument. MultiMatchResolution chooses a per-item
    ''' pass, in which each item resolves one value from all its rows. Otherwise a per-value pass
    ''' colors all items of each value at once.
    ''' </summary>
    Protected Overrides Sub ApplyFilter(filter As DalbeTra.Api.ColorFilter, SelectedOnly As Boolean)
        Dim Match As DalbeTra.Api.IDMatch = GetIdMatch(filter.View) 'must ensure the "_Maps" does exist
        If Match Is Nothing Then
            Throw New ArgumentNullException(NameOf(filter), "No IdMatch found for Navisworks viewer on the view """ & filter.View.Name & """.")
        End If

        If filter.MultiMatchResolution Then
            ApplyMultiMatchFilter(filter, Match, SelectedOnly)
        Else 'Simple filter
            ApplyStandardFilter(filter, Match, SelectedOnly)
        End If

    End Sub

    ''' <summary>
    ''' Loops over every color value of the filter. For each one it finds the view records whose
    ''' filtered property, read as a string, equals the value's string, maps those rows to model
    ''' paths, and colors them. Every colored path goes into allHiddenItems, and only values marked
    ''' Show add their paths to allDisplayedItems. After the loop, allHiddenItems is inverted into
    ''' "the rest". The rest may get its own color, and the displayed set is passed to SetHidden.
    ''' </summary>
    Private Sub ApplyStandardFilter(filter As DalbeTra.Api.ColorFilter, match As DalbeTra.Api.IDMatch, SelectedOnly As Boolean)
        Dim doc As Autodesk.Navisworks.Api.Document = Autodesk.Navisworks.Api.Application.ActiveDocument
        If doc Is Nothing Then
            Return
        End If

        Dim DalbeTraAPI As Autodesk.Navisworks.Api.Interop.ComApi.InwOpState10 = Autodesk.Navisworks.Api.ComApi.ComApiBridge.State

        Dim values As List(Of ColorValue) = filter.GetAllColorValues()
        Dim pb As Autodesk.Navisworks.Api.Progress = Nothing

        Try
            pb = Autodesk.Navisworks.Api.Application.BeginProgress("DalbeTra: Color filtering '" & filter.FilteredProperty & "'", "Listing values...")
            Dim opCount As Integer = 0
            Dim opTotal As Integer = values.Count

            Dim allDisplayedItems As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2 = Utilities.NewSelection(DalbeTraAPI)
            Dim allHiddenItems As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2 = Utilities.NewSelection(DalbeTraAPI)

            Dim TheRowsItemsMap As RowsItemsMap = GetMap(match)
            Dim MaybeSelected As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2 = Nothing
            If SelectedOnly Then
                ' With SelectedOnly, the map is asked only for indexed items in the current
                ' selection, and that set filters every later lookup. Otherwise MaybeSelected
                ' stays Nothing and GetItems gets no filter.
                MaybeSelected = TheRowsItemsMap.GetIndexedItems(True)
            End If

            For Each value As ColorValue In values

                ' A cancel returns from inside the Try, so the Finally block still ends the
                ' progress bar. Colors already applied stay in place.
                If pb.IsCanceled Then
                    Return
                End If

                ' The comparison is string to string through ConvertUtils.ToStringNullBlank. Each
                ' value scans every record of the view, so the cost grows as values times records.
                Dim RowsHavingCurrValue = filter.View.AllRecords.Where(Function([record]) ConvertUtils.ToStringNullBlank([record](filter.FilteredProperty), False) = value.StringValue).Select(Function([record]) [record])

                'Continue loop as soon as this value has no corresponding items
                If RowsHavingCurrValue.Count <= 0 Then
                    Continue For
                End If

                ' Each value gets a share of the remaining 80 percent, based on how many values
                ' are left. With four values, the weights are 0.8/4, 0.8/3, 0.8/2 and 0.8/1.
                ' Skipped values do not increase opCount, so opTotal - opCount never reaches zero
                ' inside the loop.
                pb.BeginSubOperation(0.8 / (opTotal - opCount), "Applying Appearance of """ & value.StringValue & """")

                If pb.IsCanceled Then
                    Return
                End If

                Dim currGC As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2 = Utilities.ToInwOpSelection(TheRowsItemsMap.GetItems(RowsHavingCurrValue, MaybeSelected))

                If pb.IsCanceled Then
                    Return
                End If
                Utilities.SetARGBColor(currGC, value.Color)
                If pb.IsCanceled Then
                    Return
                End If
                If value.Show Then
                    allDisplayedItems.UniteSelection(currGC)
                End If
                ' allHiddenItems collects every colored item, shown or not, so that after Invert
                ' it holds only items that matched no value.
                allHiddenItems.UniteSelection(currGC)

                pb.EndSubOperation(True)

                opCount += 1
            Next


            pb.BeginSubOperation(1, "Applying Global Appearance...")
            ' After Invert the set holds the complement, the items no color value claimed.
            allHiddenItems.Invert()

            If Not allHiddenItems.IsNoneSelected() Then
                If filter.AppearanceOfTheRest.Show Then
                    ' When the rest is marked Show, it joins the displayed set, so SetHidden below
                    ' leaves it visible.
                    allDisplayedItems.UniteSelection(allHiddenItems)

                End If
                If filter.ApplyAppearanceToTheRest AndAlso filter.AppearanceOfTheRest IsNot Nothing Then
                    Utilities.SetARGBColor(allHiddenItems, filter.AppearanceOfTheRest.Color)
                End If
            End If

            Utilities.SetHidden(allDisplayedItems, False, True)

            'Set Current viewpoint to Shaded if necessary
            SetViewpointShadedMode()

            pb.EndSubOperation(True)

        Finally
            If pb IsNot Nothing AndAlso Not pb.IsDisposed Then
                Autodesk.Navisworks.Api.Application.EndProgress()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Resolves colors item by item. Each indexed path, limited to the selection when SelectedOnly
    ''' is set, is mapped back to all its data rows. filter.GetColorValue picks a single value from
    ''' those rows, and only non-special values are offered to it. Items that resolve to Nothing
    ''' stay out of both sets and so fall into "the rest" after the inversion.
    ''' </summary>
    Private Sub ApplyMultiMatchFilter(filter As DalbeTra.Api.ColorFilter, match As DalbeTra.Api.IDMatch, SelectedOnly As Boolean)
        Dim doc As Autodesk.Navisworks.Api.Document = Autodesk.Navisworks.Api.Application.ActiveDocument
        If doc Is Nothing Then
            Return
        End If

        Dim DalbeTraAPI As Autodesk.Navisworks.Api.Interop.ComApi.InwOpState10 = Autodesk.Navisworks.Api.ComApi.ComApiBridge.State

        Dim pb As Autodesk.Navisworks.Api.Progress = Nothing

        Try

            pb = Autodesk.Navisworks.Api.Application.BeginProgress("DalbeTra: Color filtering")

            Dim allHiddenItems As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2 = Utilities.NewSelection(DalbeTraAPI)
            Dim allDisplayedItems As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2 = Utilities.NewSelection(DalbeTraAPI)

            pb.BeginSubOperation(0.2, "Listing Objects")

            Dim TheRowsItemsMap As RowsItemsMap = GetMap(match)
            Dim MaybeSelected As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2 = TheRowsItemsMap.GetIndexedItems(SelectedOnly)
            ' ItemsNumber is used as the progress divisor. When it is zero the loop body never
            ' runs, so the division is never reached.
            Dim ItemsNumber As Integer = MaybeSelected.Paths.Count
            pb.EndSubOperation(True)


            pb.BeginSubOperation(0.9, "Applying Color Filter '" & filter.Name & "' of Property '" & filter.FilteredProperty & "' to " & ItemsNumber & " objects")

            Dim values As List(Of ColorValue) = filter.GetColorValues(ColorQueryOptions.NonSpecialValues)


            Dim opCount As Integer = 0
            'Foreach has_Data item that have property
            For Each unitCopy As InwOaPath3 In MaybeSelected.Paths()

                Dim currSel As Autodesk.Navisworks.Api.Interop.ComApi.InwOpSelection2 = Utilities.ToInwOpSelection({unitCopy})

                ' The two False arguments ask the map for rows without property inheritance or
                ' descendant checks, so each path is matched on its own.
                Dim rows As List(Of DataRow) = TheRowsItemsMap.GetRows(currSel, False, False)
                If pb.IsCanceled Then
                    Return
                End If

                Dim value As DalbeTra.Api.ColorValue = filter.GetColorValue(rows, values, Nothing)
                If value IsNot Nothing Then

                    If pb.IsCanceled Then
                        Return
                    End If

                    Utilities.SetARGBColor(currSel, value.Color)
                    If pb.IsCanceled Then
                        Return
                    End If
                    If value.Show Then
                        allDisplayedItems.UniteSelection(currSel)
                    End If
                    allHiddenItems.UniteSelection(currSel)

                End If


                opCount += 1
                ' Progress runs from 0 to 0.9 across the items inside the 0.9 sub-operation opened
                ' above.
                pb.Update(0.9 * opCount / ItemsNumber)
            Next

            pb.EndSubOperation(True)

            pb.BeginSubOperation(1, "Applying Global Appearance...")
            allHiddenItems.Invert()


            ' Uses the path count rather than IsNoneSelected to test whether any item is left
            ' after inversion; the outcome is the same test.
            If allHiddenItems.Paths().Count > 0 Then
                If filter.AppearanceOfTheRest.Show Then
                    allDisplayedItems.UniteSelection(allHiddenItems)

                End If
                If filter.ApplyAppearanceToTheRest AndAlso filter.AppearanceOfTheRest IsNot Nothing Then
                    Utilities.SetARGBColor(allHiddenItems, filter.AppearanceOfTheRest.Color)
                End If
            End If

            Utilities.SetHidden(allDisplayedItems, False, True)

            'Set Current viewpoint to Shaded if necessary
            SetViewpointShadedMode()

            pb.EndSubOperation(True)

        Finally
            If pb IsNot Nothing AndAlso Not pb.IsDisposed Then
                Autodesk.Navisworks.Api.Application.EndProgress()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Switches the current viewpoint to shaded rendering only when it is not shaded already, by
    ''' editing a copy and writing it back. Any error is ignored, so a render style that cannot be
    ''' changed never undoes the filter that called this.
    ''' </summary>
    Private Sub SetViewpointShadedMode()
        'Set Current viewpoint to Shaded if necessary
        Dim vpt As Viewpoint = Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentViewpoint.Value
        If vpt.RenderStyle <> ViewpointRenderStyle.Shaded Then
            Try
                vpt = vpt.CreateCopy()
                vpt.RenderStyle = ViewpointRenderStyle.Shaded
                Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentViewpoint.CopyFrom(vpt)
            Catch
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Exports to glTF at Directory\ModelName.gltf, with no Y/Z swap, with materials, with optional
    ''' normals and with no output hash. Only the requested model properties are included. For
    ''' example, Directory "out" and ModelName "site" give "out\site.gltf" and a companion
    ''' "out\site.bin". The Selection scope passes the current selection; any other scope leaves
    ''' ConsideredItems as Nothing. Exporter errors are rethrown with their message on a new line.
    ''' </summary>
    Public Function ExportModelFiles(Directory As String, ModelName As String, Scope As ModelExportScope, IncludeNormals As Boolean, ModelProperties As List(Of PropertyWrapper)) As ModelExport Implements IModelExportViewer.ExportModelFiles
        Dim exporter As NavisworksGltfExporter.Exporter = New NavisworksGltfExporter.Exporter()
        Dim ExportedFileName As String = String.Format("{0}\{1}.gltf", Directory, ModelName)
        Dim options As NavisworksGltfExporter.ExportOptions = New NavisworksGltfExporter.ExportOptions() With {.FilePath = ExportedFileName, .SwapYZ = False, .IncludeMaterials = True, .IncludeNormals = IncludeNormals, .OutputHash = False}
        options.IncludedModelProperties.Clear()
        options.IncludedModelProperties.AddRange(ModelProperties.Select(Function(p) New NavisworksGltfExporter.ModelProperty(p.Category, p.PropertyName)))

        Dim ConsideredItems As IEnumerable(Of Autodesk.Navisworks.Api.ModelItem) = Nothing

        Select Case Scope
            Case ModelExportScope.Selection
                ConsideredItems = Autodesk.Navisworks.Api.Application.ActiveDocument.CurrentSelection.SelectedItems
        End Select

        Try
            exporter.Export(options, ConsideredItems, True)
        Catch ex As Exception
            Throw New Exception(String.Format("The export did not complete:{0}{1}", vbNewLine, ex.Message))
        End Try

        Return New ModelExport(ExportedFileName, System.IO.Path.ChangeExtension(ExportedFileName, ".bin"))

    End Function

    Public ReadOnly Property HasModel As Boolean Implements IModelExportViewer.HasModel
        Get
            Return _HasModel
        End Get
    End Property
    ''' <summary>
    ''' Backing field for HasModel. It changes only through SetHasModel, which goes through
    ''' SetUnlockedProperty under the "HasModel" property name.
    ''' </summary>
    Private _HasModel As Boolean = False
    Private Sub SetHasModel(value As Boolean)
        SetUnlockedProperty(_HasModel, value, "HasModel")
    End Sub

    ''' <summary>
    ''' Returns 0 when no model is loaded. Otherwise it returns the total size on disk of the model
    ''' files that exist, and files that are not on disk add nothing. Any exception during the sum
    ''' gives -1, so callers can tell "no model" (0) from "could not measure" (-1).
    ''' </summary>
    Public Function GetModelSize() As Long Implements IModelExportViewer.GetModelSize
        If Not HasModel Then
            Return 0
        End If
        Try
            Dim EffectiveModels As List(Of Model) = Autodesk.Navisworks.Api.Application.ActiveDocument.Models.ToList
            Return EffectiveModels.Where(Function(m) IO.File.Exists(m.FileName)).Sum(Function(m) New IO.FileInfo(m.FileName).Length)
        Catch
            Return -1
        End Try

    End Function
#End Region

    Public Function CanRenderImage() As Boolean Implements IRenderViewer.CanRenderImage
        Return HasModel
    End Function

    ''' <summary>
    ''' An empty Background color leaves the document background as it is. Any other color sets a
    ''' plain RGB background, ignoring alpha, and that background stays on the document after the
    ''' image is generated.
    ''' </summary>
    Public Function RenderImage(Width As Integer, Height As Integer, Background As System.Drawing.Color) As System.Drawing.Bitmap Implements IRenderViewer.RenderImage
        If Not Background.IsEmpty Then
            Autodesk.Navisworks.Api.Application.ActiveDocument.SetPlainBackground(Autodesk.Navisworks.Api.Color.FromByteRGB(Background.R, Background.G, Background.B))
        End If

        Return Autodesk.Navisworks.Api.Application.ActiveDocument.GenerateImage(CType(2, ImageGenerationStyle), Width, Height, True)
    End Function

    ''' <summary>
    ''' Name of the child element that holds the serialized transfers inside the viewer's XML
    ''' element.
    ''' </summary>
    Public Const XML_VW_TRANSFERS As String = "DataTransfers"


    ''' <summary>
    ''' Lets the base class build the viewer element, then adds one DataTransfers child that holds
    ''' each transfer's default XML element, in list order, so LoadXmlElementData can rebuild the
    ''' list in the same order.
    ''' </summary>
    Protected Overrides Function GetXmlNamedElement(xmlDoc As XmlDocumentEx, rootName As String) As System.Xml.XmlElement
        Dim ViewerElt = MyBase.GetXmlNamedElement(xmlDoc, rootName)

        Dim TransfersElt = xmlDoc.CreateElement(XML_VW_TRANSFERS)
        For Each t In Transfers
            TransfersElt.AppendChild(t.ToXmlDefaultElement(xmlDoc))
        Next

        ViewerElt.AppendChild(TransfersElt)
        Return ViewerElt
    End Function

    ''' <summary>
    ''' Clears Transfers first, so loading replaces the list instead of adding to it. The base data
    ''' is loaded next, then every DataTransfers child is read. Each transfer's type name is
    ''' resolved with Type.GetType and matched against a fixed list of supported transfer classes. A
    ''' name that cannot be read throws with the element's text. An unknown or unresolvable type,
    ''' where TransferType stays Nothing, matches no case and throws "not supported". Transfers
    ''' added before the failure stay in the list.
    ''' </summary>
    Protected Overrides Sub LoadXmlElementData(Elt As System.Xml.XmlElement)

        Transfers.Clear()

        MyBase.LoadXmlElementData(Elt)

        For Each attr As System.Xml.XmlNode In Elt.ChildNodes
            Select Case attr.Name

                Case XML_VW_TRANSFERS
                    For Each transferElt As System.Xml.XmlElement In attr.ChildNodes
                        Dim TransferType As Type = Nothing
                        Dim TransferTypeName As String = ""
                        Try
                            TransferTypeName = DataTransfer.GetTypeFromXmlElement(transferElt)
                            If Not String.IsNullOrWhiteSpace(TransferTypeName) Then
                                TransferType = Type.GetType(TransferTypeName)
                            End If
                        Catch ex As Exception
                            Throw New Exception(String.Format("Transfer cannot be deserialized: '{0}'", transferElt.InnerText))
                        End Try


                        Select Case TransferType
                            Case GetType(ProgressTransferToTimeliner)
                                Transfers.Add(New ProgressTransferToTimeliner(transferElt))

                            Case GetType(GenericTransferToTimeliner)
                                Transfers.Add(New GenericTransferToTimeliner(transferElt))

                            Case GetType(DataTransferTimelinerToView)
                                Transfers.Add(New DataTransferTimelinerToView(transferElt))

                            Case GetType(DataTransferViewToProperties)
                                Transfers.Add(New DataTransferViewToProperties(transferElt))

                            Case GetType(DataTransferPropertiesToView)
                                Transfers.Add(New DataTransferPropertiesToView(transferElt))

                            Case GetType(DataTransferViewToHyperlinks)
                                Transfers.Add(New DataTransferViewToHyperlinks(transferElt))

                            Case GetType(DataTransferViewToSets)
                                Transfers.Add(New DataTransferViewToSets(transferElt))

                            Case Else
                                Throw New Exception(String.Format("Transfer type {0} is not supported by this version of DalbeTra.", TransferTypeName))
                        End Select
                    Next

            End Select
        Next

    End Sub


End Class
