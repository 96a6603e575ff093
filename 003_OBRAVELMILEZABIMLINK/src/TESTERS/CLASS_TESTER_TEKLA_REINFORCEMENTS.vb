' Adds reinforcement components to Tekla Structures parts that the user has selected: beams,
' columns and concrete slabs. Each public Shared function reads the current UI selection through
' ModelObjectSelector and matches objects on their exact runtime type name and their Beam or
' ContourPlate type enum. For each match it builds a Component with a numeric identifier and
' attributes, attaches a ComponentInput holding the part (and, for several beam functions, points
' taken from the part's solid), then calls Insert and CommitChanges. The single-object functions
' need exactly one selected item and report other counts in a message box, while the n_ functions
' loop over the whole selection. Functions that compute points switch the model's work plane to
' the beam's own coordinate system and restore the saved plane before committing.
Imports Tekla.Structures.Model
Imports Tekla.Structures
Imports Tekla.Structures.Geometry3d


Namespace TESTERS
''' <summary>
''' Holds only Shared functions, so callers use them without creating an instance. Each function
''' takes the open Model and acts on whatever is selected in the Tekla user interface at the moment
''' of the call.
''' </summary>
Public NotInheritable Class CLASS_TESTER_TEKLA_REINFORCEMENTS

    ''' <summary>
    ''' Adds one component to a single selected beam, letting the sInfoComponent70 helper both set
    ''' the attributes and derive the three input positions from the beam's solid. Returns 0 after
    ''' the insert and commit. Returns -1 after showing a message when the selection is empty, holds
    ''' more than one object, is not a Beam, or is a Beam whose Type is not BEAM.
    ''' </summary>
    Public Shared Function TEKLA_REINFORCEMENT_BEAM_RECTANGULAR3_STIRRUP(ByVal myTeklaModel As Model) As Integer

        ' Every path that ends in a message box returns this -1; only the full insertion path
        ' changes it to 0.
        Dim success As Integer = -1

        Dim MyModelSelector As New Tekla.Structures.Model.UI.ModelObjectSelector

        ' The enumerator covers the live UI selection, not any object passed in by the caller.
        Dim myEnumerator As ModelObjectEnumerator = MyModelSelector.GetSelectedObjects

        ' MoveNext places the enumerator on the first object so Current can be read below. Its
        ' Boolean result is ignored because GetSize picks the branch, and with an empty selection
        ' the Else branch is taken before Current is read.
        myEnumerator.MoveNext()

        ' GetSize counts the whole selection regardless of where the enumerator stands, so exactly
        ' one object is required to go on.
        If myEnumerator.GetSize = 1 Then

            Dim aModelObject As ModelObject = myEnumerator.Current
            Dim objecttype As String = aModelObject.GetType.FullName


            ' The comparison uses the exact class name, so only objects whose runtime class is
            ' Beam itself pass. Any other class goes to the message in the outer Else.
            If String.Equals(objecttype, "Tekla.Structures.Model.Beam") Then

                ' Beam objects hold both beams and columns, and Type tells them apart; only BEAM
                ' continues here. The CType cannot fail because the class name was already
                ' checked.
                If Beam.BeamTypeEnum.BEAM = CType(aModelObject, Beam).Type Then

                    ' Assigning a ModelObject to a Beam variable relies on an implicit narrowing
                    ' conversion, which Visual Basic allows only with Option Strict Off.
                    Dim currentBeam As Beam = aModelObject

                    ' The current plane is saved before switching so that it can be put back at
                    ' the end. Everything between the switch and the restore works in coordinates
                    ' local to the beam.
                    Dim myteklatp As TransformationPlane = myTeklaModel.GetWorkPlaneHandler.GetCurrentTransformationPlane
                    ' A plane built from the beam's own coordinate system makes local X run along
                    ' the beam from its start. The solid's minimum and maximum below therefore
                    ' give its length on X and its cross-section on Y and Z.
                    Dim BeamPlane As New TransformationPlane(currentBeam.GetCoordinateSystem)
                    myTeklaModel.GetWorkPlaneHandler.SetCurrentTransformationPlane(BeamPlane)

                    ' GetSolid is called after the plane switch, so MinimumPoint and MaximumPoint
                    ' come back in beam-local coordinates. Called earlier, they would be in
                    ' whatever plane was current before.
                    Dim bSolid As Solid = currentBeam.GetSolid

                    Dim cmpRebar As New Tekla.Structures.Model.Component

                    ' The helper receives cmpRebar when it is created. The component that is given
                    ' input and inserted further down is reached through the helper's
                    ' MyComponent70 property.
                    Dim RebarInfo As New OBRAVEL.MILEZA.BIMLINK.TEKLACOMPONENTS.sInfoComponent70(cmpRebar)

                    ' These fields are assigned before SetAttributes runs, so that call sees these
                    ' values rather than the helper's initial ones.
                    RebarInfo.bar1_no = 6
                    RebarInfo.cc_side = 50
                    RebarInfo.cc_bottom = 75
                    RebarInfo.bar1_size = "20"
                    RebarInfo.cc_start = 100
                    RebarInfo.cc_end = -500
                    RebarInfo.bar1_class = 3

                    RebarInfo.SetAttributes()

                    Dim StirrupsPoints As OBRAVEL.MILEZA.BIMLINK.TEKLACOMPONENTS.sTeklaPoints = Nothing
                    ' getPoints_Bottom receives the beam-local solid, which is why it runs while
                    ' the beam plane is current.
                    StirrupsPoints = RebarInfo.getPoints_Bottom(bSolid)

                    Dim cmpInput As New Tekla.Structures.Model.ComponentInput

                    ' The input is built as the beam, then the P1 and P2 pair, then P3 on its own.
                    ' The two functions below use the same layout with points taken straight from
                    ' the bounding box.
                    cmpInput.AddInputObject(currentBeam)
                    cmpInput.AddTwoInputPositions(StirrupsPoints.P1, StirrupsPoints.P2)
                    cmpInput.AddOneInputPosition(StirrupsPoints.P3)
                    RebarInfo.MyComponent70.SetComponentInput(cmpInput)
                    ' Insert places the component in the model, and the CommitChanges call after
                    ' the plane restore sends the changes.
                    RebarInfo.MyComponent70.Insert()

                    ' Restoring the saved plane before committing and returning leaves the user's
                    ' work plane as it was before the call.
                    myTeklaModel.GetWorkPlaneHandler.SetCurrentTransformationPlane(myteklatp)

                    myTeklaModel.CommitChanges()

                    ' The Boolean returned by Insert is not consulted, so 0 means this path ran to
                    ' the end and does not confirm that the component was created.
                    success = 0

                Else
                    ' Reached for a Beam whose Type is not BEAM, for example a column.
                    MessageBox.Show("Este armado solo se aplica a elementos tipo VIGA")

                End If

            Else
                ' Reached when the single selected object's class is not Beam.
                MessageBox.Show("Este armado solo se aplica a elementos tipo Viga")

            End If

        ElseIf myEnumerator.GetSize > 1 Then
            ' Several selected objects stop the function before anything is inserted, even when
            ' every one of them is a valid beam.
            MessageBox.Show("Solo puede seleccionar 1 elemento a la vez")

        Else
            ' An empty selection ends here with nothing inserted.
            MessageBox.Show("Se debe seleccionar el elemento a reforzar")

        End If

        Return success

    End Function

    ''' <summary>
    ''' Inserts three components on one selected beam, using raw bounding-box geometry instead of a
    ''' helper. Component 30000070 is inserted twice, the second time after bar1_no changes to 2 and
    ''' the local points move to MaximumPoint.Y. Component 30000067 is inserted once with a closed
    ''' outline and a pair of start and end positions.
    ''' </summary>
    Public Shared Function TEKLA_REINFORCEMENT_BEAM_RECTANGULAR2_STIRRUP(ByVal myTeklaModel As Model) As Integer

        Dim success As Integer = -1

        Dim MyModelSelector As New Tekla.Structures.Model.UI.ModelObjectSelector

        Dim myEnumerator As ModelObjectEnumerator = MyModelSelector.GetSelectedObjects

        myEnumerator.MoveNext()

        If myEnumerator.GetSize = 1 Then

            Dim aModelObject As ModelObject = myEnumerator.Current
            Dim objecttype As String = aModelObject.GetType.FullName

            If String.Equals(objecttype, "Tekla.Structures.Model.Beam") Then

                If Beam.BeamTypeEnum.BEAM = CType(aModelObject, Beam).Type Then

                    ' Saves the plane and switches to the beam's system as in the previous
                    ' function, so the solid read next is beam-local.
                    Dim myteklatp As TransformationPlane = myTeklaModel.GetWorkPlaneHandler.GetCurrentTransformationPlane
                    Dim BeamPlane As New TransformationPlane(aModelObject.GetCoordinateSystem)
                    myTeklaModel.GetWorkPlaneHandler.SetCurrentTransformationPlane(BeamPlane)


                    Dim bSolid As Solid = CType(aModelObject, Beam).GetSolid

                    Dim Rebar01 As New Tekla.Structures.Model.Component
                    ' Number selects which component is inserted and is set before
                    ' LoadAttributesFromFile. The SetAttribute calls that follow the load override
                    ' the standard file's values for these three names.
                    Rebar01.Number = 30000070
                    Rebar01.LoadAttributesFromFile("standard")

                    ' The same attribute names, bar1_no, cc_side and cc_bottom, are the fields set
                    ' on sInfoComponent70 in the previous function. Here 4 goes through the
                    ' Integer overload and 45.0 through the Double one.
                    Rebar01.SetAttribute("bar1_no", 4)
                    Rebar01.SetAttribute("cc_side", 45.0)
                    Rebar01.SetAttribute("cc_bottom", 45.0)

                    ' Take a beam 6000 long with a 300 by 500 section whose local solid runs from
                    ' (0,-150,-250) to (6000,150,250). Then p1new is (0,-150,250), p2new is
                    ' (6000,-150,250), and p3new is (0,-150,-250), directly below p1new on Z.
                    Dim p1new As New Point(bSolid.MinimumPoint.X, bSolid.MinimumPoint.Y, bSolid.MaximumPoint.Z)
                    Dim p2new As New Point(bSolid.MaximumPoint.X, bSolid.MinimumPoint.Y, bSolid.MaximumPoint.Z)
                    Dim p3new As New Point(bSolid.MinimumPoint.X, bSolid.MinimumPoint.Y, bSolid.MinimumPoint.Z)

                    Dim cmpInput As New Tekla.Structures.Model.ComponentInput
                    cmpInput.AddInputObject(aModelObject)
                    ' The pair spans the full length along X at MinimumPoint.Y and MaximumPoint.Z.
                    ' The single position shares X and Y with the first point but sits at
                    ' MinimumPoint.Z, giving a third point off that line.
                    cmpInput.AddTwoInputPositions(p1new, p2new)
                    cmpInput.AddOneInputPosition(p3new)

                    Rebar01.SetComponentInput(cmpInput)
                    Rebar01.Insert()

                    ' After the first Insert, the three points move to the other face; in the
                    ' example Y goes from -150 to 150. No new ComponentInput is built from them
                    ' before the next Insert.
                    p1new.Y = bSolid.MaximumPoint.Y
                    p2new.Y = bSolid.MaximumPoint.Y
                    p3new.Y = bSolid.MaximumPoint.Y

                    ' Only bar1_no changes between the two inserts of the same Component object;
                    ' the other attributes keep their earlier values.
                    Rebar01.SetAttribute("bar1_no", 2)

                    Rebar01.Insert()


                    ' A separate Component object is used for the outline-based insertion, with
                    ' its own number.
                    Dim Rebar02 As New Tekla.Structures.Model.Component
                    Rebar02.Number = 30000067
                    Rebar01.LoadAttributesFromFile("standard")

                    ' The outline is the beam section at its start plane, X = MinimumPoint.X,
                    ' going from (max Y, min Z) up to (max Y, max Z), across to (min Y, max Z) and
                    ' down to (min Y, min Z), then back to (max Y, min Z). With the sizes above,
                    ' that is (0,150,-250), (0,150,250), (0,-150,250), (0,-150,-250) and (0,150,-250).
                    Dim stirrupPoints As New Polygon
                    stirrupPoints.Points.Add(New Point(bSolid.MinimumPoint.X, bSolid.MaximumPoint.Y, bSolid.MinimumPoint.Z))
                    stirrupPoints.Points.Add(New Point(bSolid.MinimumPoint.X, bSolid.MaximumPoint.Y, bSolid.MaximumPoint.Z))
                    stirrupPoints.Points.Add(New Point(bSolid.MinimumPoint.X, bSolid.MinimumPoint.Y, bSolid.MaximumPoint.Z))
                    stirrupPoints.Points.Add(New Point(bSolid.MinimumPoint.X, bSolid.MinimumPoint.Y, bSolid.MinimumPoint.Z))
                    stirrupPoints.Points.Add(New Point(bSolid.MinimumPoint.X, bSolid.MaximumPoint.Y, bSolid.MinimumPoint.Z))

                    ' A second ComponentInput carries the beam, the closed outline and a pair of
                    ' positions, in that order.
                    Dim stirrupInPoints As New Tekla.Structures.Model.ComponentInput
                    stirrupInPoints.AddInputObject(aModelObject)
                    stirrupInPoints.AddInputPolygon(stirrupPoints)
                    ' Both positions lie on the beam-local X axis at the solid's start and end X,
                    ' (0,0,0) and (6000,0,0) in the example. With Y and Z at 0, they sit on the
                    ' local axis rather than on a face of the solid.
                    stirrupInPoints.AddTwoInputPositions(New Point(bSolid.MinimumPoint.X, 0, 0), New Point(bSolid.MaximumPoint.X, 0, 0))

                    Rebar02.SetComponentInput(stirrupInPoints)
                    ' The file is loaded after the input is set but before SetAttribute, so
                    ' bar1_size "8" overrides the file's value. Loading after it would discard
                    ' that override.
                    Rebar02.LoadAttributesFromFile("standard")
                    Rebar02.SetAttribute("bar1_size", "8")
                    Rebar02.Insert()

                    ' Restoring the plane comes after all three inserts, because the points for
                    ' every insert were taken in beam-local coordinates.
                    myTeklaModel.GetWorkPlaneHandler.SetCurrentTransformationPlane(myteklatp)

                    myTeklaModel.CommitChanges()

                    ' As above, this marks that the path ran; the results of the three Insert
                    ' calls are not checked.
                    success = 0

                Else
                    MessageBox.Show("Este armado solo se aplica a elementos tipo VIGA")

                End If

            Else
                MessageBox.Show("Este armado solo se aplica a elementos tipo Viga")

            End If

        ElseIf myEnumerator.GetSize > 1 Then
            MessageBox.Show("Solo puede seleccionar 1 elemento a la vez")

        Else
            MessageBox.Show("Se debe seleccionar el elemento a reforzar")

        End If

        Return success

    End Function

    ''' <summary>
    ''' Runs the same sequence as the previous function: the same selection checks, component
    ''' 30000070 inserted twice with the same attributes and points, and component 30000067 inserted
    ''' once with the same outline and bar size.
    ''' </summary>
    Public Shared Function TEKLA_REINFORCEMENT_BEAM_RECTANGULAR_STIRRUP(ByVal myTeklaModel As Model) As Integer

        Dim success As Integer = -1

        Dim MyModelSelector As New Tekla.Structures.Model.UI.ModelObjectSelector

        Dim myEnumerator As ModelObjectEnumerator = MyModelSelector.GetSelectedObjects

        myEnumerator.MoveNext()

        If myEnumerator.GetSize = 1 Then

            Dim aModelObject As ModelObject = myEnumerator.Current
            Dim objecttype As String = aModelObject.GetType.FullName

            If String.Equals(objecttype, "Tekla.Structures.Model.Beam") Then

                If Beam.BeamTypeEnum.BEAM = CType(aModelObject, Beam).Type Then

                    Dim myteklatp As TransformationPlane = myTeklaModel.GetWorkPlaneHandler.GetCurrentTransformationPlane
                    Dim BeamPlane As New TransformationPlane(aModelObject.GetCoordinateSystem)
                    myTeklaModel.GetWorkPlaneHandler.SetCurrentTransformationPlane(BeamPlane)


                    Dim bSolid As Solid = CType(aModelObject, Beam).GetSolid

                    ' Number first, then the standard file, then the overrides, in the same order
                    ' as the previous function so the overrides stand.
                    Dim Rebar01 As New Tekla.Structures.Model.Component
                    Rebar01.Number = 30000070
                    Rebar01.LoadAttributesFromFile("standard")

                    Rebar01.SetAttribute("bar1_no", 4)
                    Rebar01.SetAttribute("cc_side", 45.0)
                    Rebar01.SetAttribute("cc_bottom", 45.0)

                    Dim p1new As New Point(bSolid.MinimumPoint.X, bSolid.MinimumPoint.Y, bSolid.MaximumPoint.Z)
                    Dim p2new As New Point(bSolid.MaximumPoint.X, bSolid.MinimumPoint.Y, bSolid.MaximumPoint.Z)
                    Dim p3new As New Point(bSolid.MinimumPoint.X, bSolid.MinimumPoint.Y, bSolid.MinimumPoint.Z)

                    Dim cmpInput As New Tekla.Structures.Model.ComponentInput
                    cmpInput.AddInputObject(aModelObject)
                    cmpInput.AddTwoInputPositions(p1new, p2new)
                    cmpInput.AddOneInputPosition(p3new)

                    Rebar01.SetComponentInput(cmpInput)
                    Rebar01.Insert()

                    p1new.Y = bSolid.MaximumPoint.Y
                    p2new.Y = bSolid.MaximumPoint.Y
                    p3new.Y = bSolid.MaximumPoint.Y

                    Rebar01.SetAttribute("bar1_no", 2)

                    Rebar01.Insert()


                    Dim Rebar02 As New Tekla.Structures.Model.Component
                    Rebar02.Number = 30000067
                    Rebar01.LoadAttributesFromFile("standard")

                    ' This is the same five-point outline in the start plane as before. The first
                    ' and last points are equal, so the loop closes.
                    Dim stirrupPoints As New Polygon
                    stirrupPoints.Points.Add(New Point(bSolid.MinimumPoint.X, bSolid.MaximumPoint.Y, bSolid.MinimumPoint.Z))
                    stirrupPoints.Points.Add(New Point(bSolid.MinimumPoint.X, bSolid.MaximumPoint.Y, bSolid.MaximumPoint.Z))
                    stirrupPoints.Points.Add(New Point(bSolid.MinimumPoint.X, bSolid.MinimumPoint.Y, bSolid.MaximumPoint.Z))
                    stirrupPoints.Points.Add(New Point(bSolid.MinimumPoint.X, bSolid.MinimumPoint.Y, bSolid.MinimumPoint.Z))
                    stirrupPoints.Points.Add(New Point(bSolid.MinimumPoint.X, bSolid.MaximumPoint.Y, bSolid.MinimumPoint.Z))

                    Dim stirrupInPoints As New Tekla.Structures.Model.ComponentInput

                    stirrupInPoints.AddInputObject(aModelObject)
                    stirrupInPoints.AddInputPolygon(stirrupPoints)
                    ' The positions run along the local X axis from the solid's start X to its end
                    ' X, as in the previous function.
                    stirrupInPoints.AddTwoInputPositions(New Point(bSolid.MinimumPoint.X, 0, 0), New Point(bSolid.MaximumPoint.X, 0, 0))

                    Rebar02.SetComponentInput(stirrupInPoints)
                    Rebar02.LoadAttributesFromFile("standard")
                    Rebar02.SetAttribute("bar1_size", "8")
                    Rebar02.Insert()

                    myTeklaModel.GetWorkPlaneHandler.SetCurrentTransformationPlane(myteklatp)

                    myTeklaModel.CommitChanges()

                    success = 0

                Else
                    MessageBox.Show("Este armado solo se aplica a elementos tipo VIGA")

                End If

            Else
                MessageBox.Show("Este armado solo se aplica a elementos tipo Viga")

            End If

        ElseIf myEnumerator.GetSize > 1 Then
            MessageBox.Show("Solo puede seleccionar 1 elemento a la vez")

        Else
            MessageBox.Show("Se debe seleccionar el elemento a reforzar")

        End If

        Return success

    End Function

    ''' <summary>
    ''' Inserts only component 30000067 on one selected beam. The outline and the start and end
    ''' positions come from get_5_StartPoints_for_beam_stirrup instead of being computed inline.
    ''' </summary>
    Public Shared Function TEKLA_REINFORCEMENT_BEAM_RECTANGULAR_STIRRUP_ONLY(ByVal myTeklaModel As Model) As Integer

        Dim success As Integer = -1

        Dim MyModelSelector As New Tekla.Structures.Model.UI.ModelObjectSelector

        Dim myEnumerator As ModelObjectEnumerator = MyModelSelector.GetSelectedObjects

        myEnumerator.MoveNext()

        If myEnumerator.GetSize = 1 Then

            Dim aModelObject As ModelObject = myEnumerator.Current
            Dim objecttype As String = aModelObject.GetType.FullName

            If String.Equals(objecttype, "Tekla.Structures.Model.Beam") Then

                If Beam.BeamTypeEnum.BEAM = CType(aModelObject, Beam).Type Then

                    Dim myteklatp As TransformationPlane = myTeklaModel.GetWorkPlaneHandler.GetCurrentTransformationPlane
                    Dim BeamPlane As New TransformationPlane(aModelObject.GetCoordinateSystem)
                    myTeklaModel.GetWorkPlaneHandler.SetCurrentTransformationPlane(BeamPlane)

                    Dim bSolid As Solid = CType(aModelObject, Beam).GetSolid

                    Dim cmpStirrup As New Tekla.Structures.Model.Component
                    cmpStirrup.Number = 30000067
                    ' The standard file is loaded right after Number is set; bar1_size is
                    ' overridden only later, after the input is attached.
                    cmpStirrup.LoadAttributesFromFile("standard")

                    Dim StirrupsPoints As OBRAVEL.MILEZA.BIMLINK.TEKLACOMPONENTS.sTeklaPoints = Nothing
                    ' get_5_StartPoints_for_beam_stirrup receives the beam-local solid, so it must
                    ' run while the beam plane is current.
                    StirrupsPoints = StirrupsPoints.get_5_StartPoints_for_beam_stirrup(bSolid)

                    Dim cmpInput As New Tekla.Structures.Model.ComponentInput

                    cmpInput.AddInputObject(aModelObject)
                    ' The outline goes in as a polygon, followed by the start and end pair, the
                    ' same layout as the outline-based input built inline in the two functions
                    ' above.
                    cmpInput.AddInputPolygon(StirrupsPoints.PoligonStirrupPoints)
                    cmpInput.AddTwoInputPositions(StirrupsPoints.StartPoint, StirrupsPoints.EndPoint)
                    cmpStirrup.SetComponentInput(cmpInput)
                    cmpStirrup.SetAttribute("bar1_size", "8")
                    ' The only override on top of the standard file is bar size "8"; every other
                    ' value comes from the file.
                    cmpStirrup.Insert()

                    myTeklaModel.GetWorkPlaneHandler.SetCurrentTransformationPlane(myteklatp)

                    myTeklaModel.CommitChanges()

                    success = 0

                Else
                    MessageBox.Show("Este armado solo se aplica a elementos tipo VIGA")

                End If

            Else
                MessageBox.Show("Este armado solo se aplica a elementos tipo Viga")

            End If

        ElseIf myEnumerator.GetSize > 1 Then
            MessageBox.Show("Solo puede seleccionar 1 elemento a la vez")

        Else
            MessageBox.Show("Se debe seleccionar el elemento a reforzar")

        End If

        Return success

    End Function


    ''' <summary>
    ''' Overload of the previous function with an extra sInfoComponent70 argument. It performs the
    ''' same selection checks and plane switch, and inserts component 30000067 with bar size "8"
    ''' from the same helper-computed points.
    ''' </summary>
    Public Shared Function TEKLA_REINFORCEMENT_BEAM_RECTANGULAR_STIRRUP_ONLY(ByVal myTeklaModel As Model, ByVal rebar_info As OBRAVEL.MILEZA.BIMLINK.TEKLACOMPONENTS.sInfoComponent70) As Integer

        Dim success As Integer = -1

        Dim MyModelSelector As New Tekla.Structures.Model.UI.ModelObjectSelector

        Dim myEnumerator As ModelObjectEnumerator = MyModelSelector.GetSelectedObjects

        myEnumerator.MoveNext()

        If myEnumerator.GetSize = 1 Then

            Dim aModelObject As ModelObject = myEnumerator.Current
            Dim objecttype As String = aModelObject.GetType.FullName

            If String.Equals(objecttype, "Tekla.Structures.Model.Beam") Then

                If Beam.BeamTypeEnum.BEAM = CType(aModelObject, Beam).Type Then

                    Dim myteklatp As TransformationPlane = myTeklaModel.GetWorkPlaneHandler.GetCurrentTransformationPlane
                    Dim BeamPlane As New TransformationPlane(aModelObject.GetCoordinateSystem)
                    myTeklaModel.GetWorkPlaneHandler.SetCurrentTransformationPlane(BeamPlane)

                    Dim bSolid As Solid = CType(aModelObject, Beam).GetSolid

                    Dim cmpStirrup As New Tekla.Structures.Model.Component
                    cmpStirrup.Number = 30000067
                    cmpStirrup.LoadAttributesFromFile("standard")

                    Dim StirrupsPoints As OBRAVEL.MILEZA.BIMLINK.TEKLACOMPONENTS.sTeklaPoints = Nothing
                    ' As in the one-argument version, the points are computed from the beam-local
                    ' solid while the beam plane is current.
                    StirrupsPoints = StirrupsPoints.get_5_StartPoints_for_beam_stirrup(bSolid)



                    Dim cmpInput As New Tekla.Structures.Model.ComponentInput

                    cmpInput.AddInputObject(aModelObject)
                    cmpInput.AddInputPolygon(StirrupsPoints.PoligonStirrupPoints)
                    cmpInput.AddTwoInputPositions(StirrupsPoints.StartPoint, StirrupsPoints.EndPoint)

                    cmpStirrup.SetComponentInput(cmpInput)
                    cmpStirrup.SetAttribute("bar1_size", "8")
                    cmpStirrup.Insert()

                    myTeklaModel.GetWorkPlaneHandler.SetCurrentTransformationPlane(myteklatp)

                    myTeklaModel.CommitChanges()

                    success = 0

                Else
                    MessageBox.Show("Este armado solo se aplica a elementos tipo VIGA")

                End If

            Else
                MessageBox.Show("Este armado solo se aplica a elementos tipo Viga")

            End If

        ElseIf myEnumerator.GetSize > 1 Then
            MessageBox.Show("Solo puede seleccionar 1 elemento a la vez")

        Else
            MessageBox.Show("Se debe seleccionar el elemento a reforzar")

        End If

        Return success

    End Function

    ''' <summary>
    ''' Handles every selected object instead of exactly one. Each Beam whose Type is BEAM gets
    ''' component 30000067 with helper-computed points, while any other object produces a message
    ''' without stopping the loop. Returns 0 if at least one beam was processed and -1 otherwise,
    ''' including an empty selection where the loop body never runs.
    ''' </summary>
    Public Shared Function TEKLA_REINFORCEMENT_n_BEAM_RECTANGULAR_STIRRUP_ONLY(ByVal myTeklaModel As Model) As Integer

        Dim success As Integer = -1

        Dim MyModelSelector As New Tekla.Structures.Model.UI.ModelObjectSelector
        Dim myEnumerator As ModelObjectEnumerator = MyModelSelector.GetSelectedObjects

        ' MoveNext both advances and ends the loop, so no size check is needed.
        While myEnumerator.MoveNext

            ' A fresh Component is created and loaded for every selected object, before the type
            ' check. Each insertion therefore starts from the standard attributes instead of
            ' inheriting values from the previous pass.
            Dim cmpStirrup As New Tekla.Structures.Model.Component
            cmpStirrup.Number = 30000067
            cmpStirrup.LoadAttributesFromFile("standard")


            ' This Equals is Object.Equals on two strings, which compares their text.
            If Equals(myEnumerator.Current.GetType().FullName, "Tekla.Structures.Model.Beam") Then

                ' Current is converted to Beam only after the class-name check, so this implicit
                ' conversion does not meet a non-Beam object.
                Dim aModelObject As Beam = myEnumerator.Current

                ' Object.Equals on two values of the same enum compares their values, so this is
                ' true exactly when Type is BEAM. Columns fall through to the ERROR 1 message.
                If Equals(aModelObject.Type, Beam.BeamTypeEnum.BEAM) Then  'Variante MAS SEGURA

                    ' The plane is saved and restored inside the loop for each beam. Every beam's
                    ' points are then taken in its own coordinate system, and the next beam starts
                    ' again from the original plane.
                    Dim myteklatp As TransformationPlane = myTeklaModel.GetWorkPlaneHandler.GetCurrentTransformationPlane
                    Dim BeamPlane As New TransformationPlane(aModelObject.GetCoordinateSystem())
                    myTeklaModel.GetWorkPlaneHandler.SetCurrentTransformationPlane(BeamPlane)

                    Dim bSolid As Solid = aModelObject.GetSolid

                    Dim StirrupsPoints As OBRAVEL.MILEZA.BIMLINK.TEKLACOMPONENTS.sTeklaPoints = Nothing
                    StirrupsPoints = StirrupsPoints.get_5_StartPoints_for_beam_stirrup(bSolid)

                    Dim cmpInput As New Tekla.Structures.Model.ComponentInput

                    cmpInput.AddInputObject(aModelObject)
                    cmpInput.AddInputPolygon(StirrupsPoints.PoligonStirrupPoints)
                    cmpInput.AddTwoInputPositions(StirrupsPoints.StartPoint, StirrupsPoints.EndPoint)

                    cmpStirrup.SetComponentInput(cmpInput)
                    cmpStirrup.SetAttribute("bar1_size", "8")
                    cmpStirrup.Insert()

                    myTeklaModel.GetWorkPlaneHandler.SetCurrentTransformationPlane(myteklatp)

                    ' CommitChanges runs once per beam, so beams handled before a later exception
                    ' are already committed.
                    myTeklaModel.CommitChanges()

                    ' Once any beam succeeds, success stays 0, even when later objects only
                    ' produce messages.
                    success = 0

                Else
                    MessageBox.Show("ERROR 1: La clase no es del tipo Beam")

                End If

            Else
                MessageBox.Show("ERROR 2: la clase es diferente  model.beam")

            End If

        End While

        Return success

    End Function


    ''' <summary>
    ''' Same loop as the previous function, but the accepted class name and the component number are
    ''' held in local variables.
    ''' </summary>
    Public Shared Function TEKLA_REINFORCEMENT_n_GENERICO(ByVal myTeklaModel As Model) As Integer

        ' This must name Beam, because matching objects are still converted to Beam and checked
        ' against BeamTypeEnum. The name of a class that is not a Beam would make that conversion
        ' throw InvalidCastException.
        Dim modeltypename As String = "Tekla.Structures.Model.Beam"
        ' This is the same component number the stirrup functions above insert.
        Dim MyComponentNumber As Integer = 30000067


        Dim success As Integer = -1

        Dim MyModelSelector As New Tekla.Structures.Model.UI.ModelObjectSelector
        Dim myEnumerator As ModelObjectEnumerator = MyModelSelector.GetSelectedObjects

        While myEnumerator.MoveNext

            Dim cmpStirrup As New Tekla.Structures.Model.Component
            cmpStirrup.Number = MyComponentNumber
            cmpStirrup.LoadAttributesFromFile("standard")


            If Equals(myEnumerator.Current.GetType().FullName, modeltypename) Then

                ' The conversion is reached only for objects whose class name equals
                ' modeltypename.
                Dim aModelObject As Beam = myEnumerator.Current

                If Equals(aModelObject.Type, Beam.BeamTypeEnum.BEAM) Then  'Variante MAS SEGURA

                    Dim myteklatp As TransformationPlane = myTeklaModel.GetWorkPlaneHandler.GetCurrentTransformationPlane
                    Dim BeamPlane As New TransformationPlane(aModelObject.GetCoordinateSystem())
                    myTeklaModel.GetWorkPlaneHandler.SetCurrentTransformationPlane(BeamPlane)

                    Dim bSolid As Solid = aModelObject.GetSolid

                    Dim StirrupsPoints As OBRAVEL.MILEZA.BIMLINK.TEKLACOMPONENTS.sTeklaPoints = Nothing
                    StirrupsPoints = StirrupsPoints.get_5_StartPoints_for_beam_stirrup(bSolid)

                    Dim cmpInput As New Tekla.Structures.Model.ComponentInput

                    cmpInput.AddInputObject(aModelObject)
                    cmpInput.AddInputPolygon(StirrupsPoints.PoligonStirrupPoints)
                    cmpInput.AddTwoInputPositions(StirrupsPoints.StartPoint, StirrupsPoints.EndPoint)

                    cmpStirrup.SetComponentInput(cmpInput)
                    cmpStirrup.SetAttribute("bar1_size", "8")
                    cmpStirrup.Insert()

                    myTeklaModel.GetWorkPlaneHandler.SetCurrentTransformationPlane(myteklatp)

                    myTeklaModel.CommitChanges()

                    success = 0

                Else
                    MessageBox.Show("ERROR 1: La clase no es del tipo Beam")

                End If

            Else
                MessageBox.Show("ERROR 2: la clase es diferente  model.beam")

            End If

        End While

        Return success

    End Function

    ''' <summary>
    ''' Inserts component 30000063 on one selected beam, taking all its attributes from the
    ''' attribute file EC_REBAR_START_4D12_e6c15. The only input is the beam itself, so no points
    ''' are computed and the work plane is never switched.
    ''' </summary>
    Public Shared Function TEKLA_REINFORCEMENT_BEAM_RECTANGULAR(ByVal myTeklaModel As Model) As Integer

        Dim success As Integer = -1

        Dim MyModelSelector As New Tekla.Structures.Model.UI.ModelObjectSelector

        Dim myEnumerator As ModelObjectEnumerator = MyModelSelector.GetSelectedObjects

        myEnumerator.MoveNext()

        If myEnumerator.GetSize = 1 Then

            Dim aModelObject As ModelObject = myEnumerator.Current
            Dim objecttype As String = aModelObject.GetType.FullName

            If String.Equals(objecttype, "Tekla.Structures.Model.Beam") Then

                If Beam.BeamTypeEnum.BEAM = CType(aModelObject, Beam).Type Then

                    Dim cmpRebar As New Tekla.Structures.Model.Component
                    cmpRebar.Number = 30000063

                    ' No SetAttribute call follows the load, so the file's values are used
                    ' unchanged.
                    cmpRebar.LoadAttributesFromFile("EC_REBAR_START_4D12_e6c15")

                    Dim Cmp1Input As New Tekla.Structures.Model.ComponentInput
                    ' A ComponentInput holding only the beam is enough for this component; no
                    ' positions or polygon are added.
                    Cmp1Input.AddInputObject(aModelObject)

                    cmpRebar.SetComponentInput(Cmp1Input)
                    cmpRebar.Insert()

                    myTeklaModel.CommitChanges()
                    success = 0

                Else
                    MessageBox.Show("Este armado solo se aplica a elementos tipo VIGA")
                End If

            Else
                MessageBox.Show("Este armado solo se aplica a elementos tipo Viga")
            End If

        ElseIf myEnumerator.GetSize > 1 Then
            MessageBox.Show("Solo puede seleccionar 1 elemento a la vez")
        Else
            MessageBox.Show("Se debe seleccionar el elemento a reforzar")
        End If

        Return success

    End Function


    ''' <summary>
    ''' Inserts component 30000083 on one selected Beam whose Type is COLUMN. Every attribute is set
    ''' in code and no attribute file is loaded. A Beam of any other Type gets one message and an
    ''' object whose class is not Beam gets another.
    ''' </summary>
    Public Shared Function TEKLA_REINFORCEMENT_COLUMN_RECTANGULAR(ByVal myTeklaModel As Model) As Integer

        Dim success As Integer = -1

        Dim MyModelSelector As New Tekla.Structures.Model.UI.ModelObjectSelector

        Dim myEnumerator As ModelObjectEnumerator = MyModelSelector.GetSelectedObjects

        myEnumerator.MoveNext()

        If myEnumerator.GetSize = 1 Then

            Dim aModelObject As ModelObject = myEnumerator.Current
            Dim objecttype As String = aModelObject.GetType.FullName

            If String.Equals(objecttype, "Tekla.Structures.Model.Beam") Then

                ' Columns are Beam objects as well; this test keeps only COLUMN, the reverse of
                ' the beam functions.
                If Beam.BeamTypeEnum.COLUMN = CType(aModelObject, Beam).Type Then


                    ' Without LoadAttributesFromFile, the values below are the only ones this code
                    ' supplies to the component.
                    Dim cmpRebar As New Tekla.Structures.Model.Component

                    cmpRebar.Number = 30000083

                    ' saveas_file and get_menu are passed as ordinary attributes, both set to the
                    ' same name.
                    cmpRebar.SetAttribute("saveas_file", "EC2_REINF_50X90_BASE_2")
                    cmpRebar.SetAttribute("get_menu", "EC2_REINF_50X90_BASE_2")
                    ' Each literal's type picks the SetAttribute overload: quoted text goes as a
                    ' string, whole numbers such as 1 or 5 as Integer, and numbers with a decimal
                    ' point such as 70.0 as Double. Rewriting 70.0 as 70 therefore changes which
                    ' overload is called.
                    cmpRebar.SetAttribute("BottomBarStNo", 1)
                    cmpRebar.SetAttribute("BottomBarSerie", "")
                    cmpRebar.SetAttribute("BottomBarName", "CERCO")
                    cmpRebar.SetAttribute("BottomBarClass", 5)
                    cmpRebar.SetAttribute("BottomBarSize", "12")
                    cmpRebar.SetAttribute("BottomBarGrade", "FeB500")
                    cmpRebar.SetAttribute("BotAsymmetry2", 1)
                    cmpRebar.SetAttribute("BotBarSpace2", "")
                    cmpRebar.SetAttribute("BottomBarNoBars2", 0)
                    cmpRebar.SetAttribute("BotAsymmetry1", 1)
                    cmpRebar.SetAttribute("BotBarSpace1", "")
                    cmpRebar.SetAttribute("BottomBarNoBars1", 0)
                    cmpRebar.SetAttribute("BottomRotation", 0)
                    cmpRebar.SetAttribute("BotEdgeDist2", -2147483648.0)
                    cmpRebar.SetAttribute("BotEdgeDist", 70.0)
                    cmpRebar.SetAttribute("BotLegLength2", 500.0)
                    cmpRebar.SetAttribute("BotCover", 25.0)
                    cmpRebar.SetAttribute("BotLegLength1", 500.0)
                    cmpRebar.SetAttribute("BotSideCover", -2147483648.0)
                    ' The Top attributes repeat the Bottom group's bar, spacing, cover and
                    ' leg-length settings under Top names.
                    cmpRebar.SetAttribute("TopBarStartNo", 1)
                    cmpRebar.SetAttribute("TopBarSerie", "")
                    cmpRebar.SetAttribute("TopBarName", "CERCO")
                    cmpRebar.SetAttribute("TopBarClass", 5)
                    cmpRebar.SetAttribute("TopBarSize", "12")
                    cmpRebar.SetAttribute("TopBarGrade", "B500")
                    cmpRebar.SetAttribute("TopAsymmetry2", 1)
                    cmpRebar.SetAttribute("TopBarSpace2", "")
                    cmpRebar.SetAttribute("TopBarNoBars2", 0)
                    cmpRebar.SetAttribute("TopAsymmetry1", 1)
                    cmpRebar.SetAttribute("TopBarSpace1", "")
                    cmpRebar.SetAttribute("TopBarNoBars1", 0)
                    cmpRebar.SetAttribute("TopRotation", 0)
                    cmpRebar.SetAttribute("TopEdgeDist2", -2147483648.0)
                    cmpRebar.SetAttribute("TopEdgeDist", 70.0)
                    cmpRebar.SetAttribute("TopSideCover", -2147483648.0)
                    cmpRebar.SetAttribute("TopLegLength2", 500.0)
                    cmpRebar.SetAttribute("TopCover", 25.0)
                    cmpRebar.SetAttribute("TopLegLength1", 500.0)
                    ' The Link attributes come in five numbered sets. Within each kind, the sets
                    ' share series "G", name, size "8" and grade, and differ in hook type,
                    ' numbering option and class.
                    cmpRebar.SetAttribute("hookOption2", 0)
                    cmpRebar.SetAttribute("linksAsStirrups", 2)
                    cmpRebar.SetAttribute("stirrupRange", -2147483648.0)
                    cmpRebar.SetAttribute("BarTieRange", 200.0)
                    cmpRebar.SetAttribute("LinkHook2", 1)
                    cmpRebar.SetAttribute("LinkHook1", 0)
                    cmpRebar.SetAttribute("LinksGroupOption", 0)
                    cmpRebar.SetAttribute("Link1HookTypeOption", 0)
                    cmpRebar.SetAttribute("Link2HookTypeOption", 0)
                    cmpRebar.SetAttribute("Link3HookTypeOption", 0)
                    cmpRebar.SetAttribute("Link4HookTypeOption", 3)
                    cmpRebar.SetAttribute("Link5HookTypeOption", 2)
                    cmpRebar.SetAttribute("Link1NumOption", 0)
                    cmpRebar.SetAttribute("Link2NumOption", 1)
                    cmpRebar.SetAttribute("Link3NumOption", 1)
                    cmpRebar.SetAttribute("Link4NumOption", 1)
                    cmpRebar.SetAttribute("Link5NumOption", 0)
                    cmpRebar.SetAttribute("Link1BarStartNo", 1)
                    cmpRebar.SetAttribute("Link2BarStartNo", 1)
                    cmpRebar.SetAttribute("Link3BarStartNo", 1)
                    cmpRebar.SetAttribute("Link4BarStartNo", 1)
                    cmpRebar.SetAttribute("Link5BarStartNo", 1)
                    cmpRebar.SetAttribute("Link1BarSerie", "G")
                    cmpRebar.SetAttribute("Link2BarSerie", "G")
                    cmpRebar.SetAttribute("Link3BarSerie", "G")
                    cmpRebar.SetAttribute("Link4BarSerie", "G")
                    cmpRebar.SetAttribute("Link5BarSerie", "G")
                    cmpRebar.SetAttribute("Link1BarClass", 7)
                    cmpRebar.SetAttribute("Link2BarClass", 6)
                    cmpRebar.SetAttribute("Link3BarClass", 5)
                    cmpRebar.SetAttribute("Link4BarClass", 4)
                    cmpRebar.SetAttribute("Link5BarClass", 3)
                    cmpRebar.SetAttribute("Link1BarName", "REBAR_HK")
                    cmpRebar.SetAttribute("Link2BarName", "REBAR_HK")
                    cmpRebar.SetAttribute("Link3BarName", "REBAR_HK")
                    cmpRebar.SetAttribute("Link4BarName", "REBAR_HK")
                    cmpRebar.SetAttribute("Link5BarName", "REBAR_HK")
                    cmpRebar.SetAttribute("Link1BarSize", "8")
                    cmpRebar.SetAttribute("Link2BarSize", "8")
                    cmpRebar.SetAttribute("Link3BarSize", "8")
                    cmpRebar.SetAttribute("Link4BarSize", "8")
                    cmpRebar.SetAttribute("Link5BarSize", "8")
                    cmpRebar.SetAttribute("Link1BarGrade", "B500")
                    cmpRebar.SetAttribute("Link2BarGrade", "B500")
                    cmpRebar.SetAttribute("Link3BarGrade", "B500")
                    cmpRebar.SetAttribute("Link4BarGrade", "B500")
                    cmpRebar.SetAttribute("Link5BarGrade", "B500")
                    ' Zones 1 to 5 share start number, series "st", name, size "10" and grade, and
                    ' differ only in class.
                    cmpRebar.SetAttribute("Zon1BarStartNo", 1)
                    cmpRebar.SetAttribute("Zon2BarStartNo", 1)
                    cmpRebar.SetAttribute("Zon3BarStartNo", 1)
                    cmpRebar.SetAttribute("Zon4BarStartNo", 1)
                    cmpRebar.SetAttribute("Zon5BarStartNo", 1)
                    cmpRebar.SetAttribute("Zon1BarSerie", "st")
                    cmpRebar.SetAttribute("Zon2BarSerie", "st")
                    cmpRebar.SetAttribute("Zon3BarSerie", "st")
                    cmpRebar.SetAttribute("Zon4BarSerie", "st")
                    cmpRebar.SetAttribute("Zon5BarSerie", "st")
                    cmpRebar.SetAttribute("Zon1BarClass", 9)
                    cmpRebar.SetAttribute("Zon2BarClass", 6)
                    cmpRebar.SetAttribute("Zon3BarClass", 13)
                    cmpRebar.SetAttribute("Zon4BarClass", 6)
                    cmpRebar.SetAttribute("Zon5BarClass", 9)
                    cmpRebar.SetAttribute("Zon1BarName", "Estribo")
                    cmpRebar.SetAttribute("Zon2BarName", "Estribo")
                    cmpRebar.SetAttribute("Zon3BarName", "Estribo")
                    cmpRebar.SetAttribute("Zon4BarName", "Estribo")
                    cmpRebar.SetAttribute("Zon5BarName", "Estribo")
                    cmpRebar.SetAttribute("Zon1BarSize", "10")
                    cmpRebar.SetAttribute("Zon2BarSize", "10")
                    cmpRebar.SetAttribute("Zon3BarSize", "10")
                    cmpRebar.SetAttribute("Zon4BarSize", "10")
                    cmpRebar.SetAttribute("Zon5BarSize", "10")
                    cmpRebar.SetAttribute("Zon1BarGrade", "B500")
                    cmpRebar.SetAttribute("Zon2BarGrade", "B500")
                    cmpRebar.SetAttribute("Zon3BarGrade", "B500")
                    cmpRebar.SetAttribute("Zon4BarGrade", "B500")
                    cmpRebar.SetAttribute("Zon5BarGrade", "B500")
                    cmpRebar.SetAttribute("StirrupIgnoreCuts", 0)
                    cmpRebar.SetAttribute("StirrupAsOne", 1)
                    cmpRebar.SetAttribute("HookOption", 0)
                    cmpRebar.SetAttribute("Zon1Cover", -2147483648.0)
                    cmpRebar.SetAttribute("Zon2Cover", -2147483648.0)
                    cmpRebar.SetAttribute("Zon3Cover", -2147483648.0)
                    cmpRebar.SetAttribute("Zon4Cover", -2147483648.0)
                    cmpRebar.SetAttribute("Zon5Cover", -2147483648.0)
                    cmpRebar.SetAttribute("distanceList", "")
                    ' Zon1NoBars and Zon5NoBars go through the Integer overload as 10, while
                    ' Zon2NoBars and Zon4NoBars go through the Double overload.
                    cmpRebar.SetAttribute("Zon1NoBars", 10)
                    cmpRebar.SetAttribute("Zon2NoBars", -2147483648.0)
                    cmpRebar.SetAttribute("Zon4NoBars", -2147483648.0)
                    cmpRebar.SetAttribute("Zon5NoBars", 10)
                    ' LowerStirDist and UpperStirDist are both 50.0, and the zone spacings set as
                    ' 150.0 are the same for zones 1, 3 and 5.
                    cmpRebar.SetAttribute("SpacingType", 0)
                    cmpRebar.SetAttribute("LowerStirDist", 50.0)
                    cmpRebar.SetAttribute("Zon1Spacing", 150.0)
                    cmpRebar.SetAttribute("Zon2Spacing", -2147483648.0)
                    cmpRebar.SetAttribute("Zon3Spacing", 150.0)
                    cmpRebar.SetAttribute("Zon4Spacing", -2147483648.0)
                    cmpRebar.SetAttribute("Zon5Spacing", 150.0)
                    cmpRebar.SetAttribute("UpperStirDist", 50.0)
                    ' The two side-bar sets differ only in series and class; both use size "20",
                    ' radius 50.0 and grade B500.
                    cmpRebar.SetAttribute("SideBar2StNo", 1)
                    cmpRebar.SetAttribute("SideBar2Serie", "L2")
                    cmpRebar.SetAttribute("SideBar2Name", "REBAR_L")
                    cmpRebar.SetAttribute("SideBar2Class", 10)
                    cmpRebar.SetAttribute("SideBar2Radius", 50.0)
                    cmpRebar.SetAttribute("SideBar2Size", "20")
                    cmpRebar.SetAttribute("SideBar2Grade", "B500")
                    cmpRebar.SetAttribute("SideBar1StNo", 1)
                    cmpRebar.SetAttribute("SideBar1Serie", "L1")
                    cmpRebar.SetAttribute("SideBar1Name", "REBAR_L")
                    cmpRebar.SetAttribute("SideBar1Class", 8)
                    cmpRebar.SetAttribute("SideBar1Radius", 50.0)
                    cmpRebar.SetAttribute("SideBar1Size", "20")
                    cmpRebar.SetAttribute("SideBar1Grade", "B500")
                    cmpRebar.SetAttribute("SideBarSym", 0)
                    cmpRebar.SetAttribute("SideBar4Space", "")
                    cmpRebar.SetAttribute("nSideBars4", -2147483648.0)
                    cmpRebar.SetAttribute("SideBar8Space", "")
                    cmpRebar.SetAttribute("nSideBars8", -2147483648.0)
                    cmpRebar.SetAttribute("SideBar7Space", "")
                    cmpRebar.SetAttribute("nSideBars7", -2147483648.0)
                    cmpRebar.SetAttribute("SideBar3Space", "")
                    cmpRebar.SetAttribute("nSideBars3", -2147483648.0)
                    cmpRebar.SetAttribute("SideBarLefRihSym", 0)
                    cmpRebar.SetAttribute("SideBar2Space", "")
                    cmpRebar.SetAttribute("nSideBars2", -2147483648.0)
                    cmpRebar.SetAttribute("SideBar6Space", -2147483648.0)
                    cmpRebar.SetAttribute("nSideBars6", 5)
                    cmpRebar.SetAttribute("SideBarTopBottSym", 0)
                    cmpRebar.SetAttribute("SideBar5Space", "")
                    cmpRebar.SetAttribute("nSideBars5", -2147483648.0)
                    cmpRebar.SetAttribute("SideBar1Space", -2147483648.0)
                    cmpRebar.SetAttribute("nSideBars1", 3)
                    cmpRebar.SetAttribute("CrankingBarSide2", -2147483648.0)
                    cmpRebar.SetAttribute("CrankingBarSide1", -2147483648.0)
                    cmpRebar.SetAttribute("CrankingBarCorner", -2147483648.0)
                    cmpRebar.SetAttribute("CrankingBarOption", 0)
                    cmpRebar.SetAttribute("HorizontalDist2", 50.0)
                    cmpRebar.SetAttribute("HorizontalDist1", 50.0)
                    cmpRebar.SetAttribute("CrankBottomDist", 300.0)
                    cmpRebar.SetAttribute("CrankTopDist", -2147483648.0)
                    cmpRebar.SetAttribute("CornerBarDirection", 2)
                    cmpRebar.SetAttribute("BotSideBar2Dist", 0.0)
                    cmpRebar.SetAttribute("BotSideBar1Dist", 0.0)
                    cmpRebar.SetAttribute("BotCornBarDist", 0.0)
                    cmpRebar.SetAttribute("BotSideBar2Dist2", -2147483648.0)
                    cmpRebar.SetAttribute("BotSideBar1Dist2", -2147483648.0)
                    cmpRebar.SetAttribute("BotCornBarDist2", -2147483648.0)
                    cmpRebar.SetAttribute("TopSideBar2Dist2", -2147483648.0)
                    cmpRebar.SetAttribute("TopSideBar1Dist2", -2147483648.0)
                    cmpRebar.SetAttribute("TopCornBarDist2", -2147483648.0)
                    cmpRebar.SetAttribute("TopSideBar2Dist", 500.0)
                    cmpRebar.SetAttribute("TopSideBar1Dist", 800.0)
                    cmpRebar.SetAttribute("TopCornBarDist", 1250.0)
                    cmpRebar.SetAttribute("BotSideBar2Bend", 0.0)
                    cmpRebar.SetAttribute("BotSideBar1Bend", 0.0)
                    cmpRebar.SetAttribute("BotCornBarBend", 0.0)
                    cmpRebar.SetAttribute("BotSideBar2Bend2", -2147483648.0)
                    cmpRebar.SetAttribute("BotSideBar1Bend2", -2147483648.0)
                    cmpRebar.SetAttribute("BotCornBarBend2", -2147483648.0)
                    cmpRebar.SetAttribute("TopSideBar2Bend2", -2147483648.0)
                    cmpRebar.SetAttribute("TopSideBar1Bend2", -2147483648.0)
                    cmpRebar.SetAttribute("TopCornBarBend2", -2147483648.0)
                    cmpRebar.SetAttribute("TopSideBar2Bend", 0.0)
                    cmpRebar.SetAttribute("TopSideBar1Bend", 0.0)
                    cmpRebar.SetAttribute("TopCornBarBend", 0.0)
                    cmpRebar.SetAttribute("BarCreateSymmetrical", 0)
                    ' Only the unnumbered main-bar radius, size and grade carry values, 60.0, "25"
                    ' and B500. The numbered variants get empty strings or the same Double used
                    ' elsewhere.
                    cmpRebar.SetAttribute("MainBarStNo", 1)
                    cmpRebar.SetAttribute("MainBarSerie", "L")
                    cmpRebar.SetAttribute("MainBarName", "REBAR_L")
                    cmpRebar.SetAttribute("MainBarClass", 3)
                    cmpRebar.SetAttribute("LongSideOption", 0)
                    cmpRebar.SetAttribute("CornerBarSym", -2147483648.0)
                    cmpRebar.SetAttribute("MainBarRadius3", -2147483648.0)
                    cmpRebar.SetAttribute("MainBarSize3", "")
                    cmpRebar.SetAttribute("MainBarGrade3", "")
                    cmpRebar.SetAttribute("MainBarRadius2", -2147483648.0)
                    cmpRebar.SetAttribute("MainBarSize2", "")
                    cmpRebar.SetAttribute("MainBarGrade2", "")
                    cmpRebar.SetAttribute("MainBarRadius1", -2147483648.0)
                    cmpRebar.SetAttribute("MainBarSize1", "")
                    cmpRebar.SetAttribute("MainBarGrade1", "")
                    cmpRebar.SetAttribute("MainBarRadius", 60.0)
                    cmpRebar.SetAttribute("MainBarSize", "25")
                    cmpRebar.SetAttribute("MainBarGrade", "B500")
                    cmpRebar.SetAttribute("stirrupCovers", 0)
                    cmpRebar.SetAttribute("stirrupCover3", -2147483648.0)
                    cmpRebar.SetAttribute("stirrupCover2", -2147483648.0)
                    cmpRebar.SetAttribute("stirrupCover1", -2147483648.0)
                    cmpRebar.SetAttribute("StirrupCover", 25.0)

                    ' The column is the only input object; no points or polygon are added.
                    Dim Cmp1Input As New Tekla.Structures.Model.ComponentInput
                    Cmp1Input.AddInputObject(aModelObject)

                    cmpRebar.SetComponentInput(Cmp1Input)
                    cmpRebar.Insert()

                    ' Commits straight after the insert; no work plane was switched, so there is
                    ' nothing to restore.
                    myTeklaModel.CommitChanges()
                    success = 0

                Else
                    MessageBox.Show("Este armado solo se aplica a elementos tipo Columna")
                End If

            Else
                MessageBox.Show("Este armado solo se aplica a elementos tipo Viga")
            End If

        ElseIf myEnumerator.GetSize > 1 Then
            MessageBox.Show("Solo puede seleccionar 1 elemento a la vez")
        Else
            MessageBox.Show("Se debe seleccionar el elemento a reforzar")
        End If

        Return success

    End Function

    ''' <summary>
    ''' Inserts component 30000018 on one selected ContourPlate whose Type is SLAB. The standard
    ''' file is loaded first, then overridden for main spacing, bottom primary bar type, mesh size
    ''' and mesh grade.
    ''' </summary>
    Public Shared Function TEKLA_REINFORCEMENT_SLAB(ByVal myTeklaModel As Model) As Integer

        Dim modeltypename As String = "Tekla.Structures.Model.ContourPlate"
        Dim slabtype As Tekla.Structures.Model.ContourPlate.ContourPlateTypeEnum = Tekla.Structures.Model.ContourPlate.ContourPlateTypeEnum.SLAB
        Dim success As Integer = -1

        Dim MyModelSelector As New Tekla.Structures.Model.UI.ModelObjectSelector
        Dim myEnumerator As ModelObjectEnumerator = MyModelSelector.GetSelectedObjects
        ' MoveNext positions the enumerator before the size check, as in the beam functions, so
        ' Current is readable when exactly one object is selected.
        myEnumerator.MoveNext()


        ' The component is created and loaded before the selection is checked, so it is built even
        ' when a message ends the call.
        Dim cmpRebar As New Tekla.Structures.Model.Component
        cmpRebar.Number = 30000018
        cmpRebar.LoadAttributesFromFile("standard")


        If myEnumerator.GetSize = 1 Then

            ' This is an exact class-name match. A selected beam or any other part fails here and
            ' gets the class message.
            If Equals(modeltypename, myEnumerator.Current.GetType().FullName) Then

                ' The CType runs only after the class name matched. Contour plates of any other
                ' type get the concrete-slab message.
                If Equals(slabtype, CType(myEnumerator.Current, ContourPlate).Type) Then

                    Dim aSlab As ContourPlate = myEnumerator.Current

                    ' These overrides come after the load, so they replace the file's values for
                    ' these four names.
                    cmpRebar.SetAttribute("MainSpacing", 150.0)
                    cmpRebar.SetAttribute("BottomPrimaryBarType", 0)
                    cmpRebar.SetAttribute("MeshSize", "12")
                    cmpRebar.SetAttribute("MeshGrade", "B500")


                    Dim Cmp1Input As New Tekla.Structures.Model.ComponentInput
                    Cmp1Input.AddInputObject(aSlab)

                    cmpRebar.SetComponentInput(Cmp1Input)
                    cmpRebar.Insert()

                    myTeklaModel.CommitChanges()
                    success = 0

                Else
                    MessageBox.Show("lA LOSA TIENE QUE SER DE CONCRETO")
                End If

            Else
                MessageBox.Show("NO ES DE LA CLASE CONTOUR")
            End If

        ElseIf myEnumerator.GetSize > 1 Then
            MessageBox.Show("Solo puede seleccionar 1 elemento a la vez")
        Else
            MessageBox.Show("Se debe seleccionar el elemento a reforzar")
        End If

        Return success

    End Function


    ''' <summary>
    ''' Inserts component 30000018 on every selected ContourPlate of Type SLAB, using
    ''' STeklaComponent18 built with "8" and 150.0 to set the attributes. Any other object is
    ''' skipped without a message. Returns 0 if at least one slab got a component, otherwise -1.
    ''' </summary>
    Public Shared Function TEKLA_REINFORCEMENT_n_SLAB(ByVal myTeklaModel As Model) As Integer

        Dim modeltypename As String = "Tekla.Structures.Model.ContourPlate"
        Dim slabtype As Tekla.Structures.Model.ContourPlate.ContourPlateTypeEnum = Tekla.Structures.Model.ContourPlate.ContourPlateTypeEnum.SLAB
        Dim success As Integer = -1

        Dim MyModelSelector As New Tekla.Structures.Model.UI.ModelObjectSelector
        Dim myEnumerator As ModelObjectEnumerator = MyModelSelector.GetSelectedObjects

        ' One Component object serves every slab. Each pass resets Number, reloads the standard
        ' attributes and replaces the input before Insert.
        Dim cmpRebar As New Tekla.Structures.Model.Component


        While myEnumerator.MoveNext

            ' AndAlso skips the CType for objects whose class is not ContourPlate, where the
            ' conversion would throw InvalidCastException.
            If Equals(modeltypename, myEnumerator.Current.GetType().FullName) AndAlso Equals(slabtype, CType(myEnumerator.Current, ContourPlate).Type) Then

                Dim aSlab As ContourPlate = myEnumerator.Current
                Dim slabmaterial As String = aSlab.Finish

                ' A new helper is built on each pass with the same arguments, so every slab gets
                ' the same values.
                Dim mySlabAttributes As New TEKLACOMPONENTS.STeklaComponent18("8", 150.0)
                cmpRebar.Number = 30000018
                ' The file is loaded before Set_AttributeValues, so the helper's values are
                ' applied on top of the file defaults.
                cmpRebar.LoadAttributesFromFile("standard")
                mySlabAttributes.Set_AttributeValues(cmpRebar)

                Dim Cmp1Input As New Tekla.Structures.Model.ComponentInput
                Cmp1Input.AddInputObject(aSlab)

                cmpRebar.SetComponentInput(Cmp1Input)
                cmpRebar.Insert()

                ' Each slab is committed as soon as its component is inserted.
                myTeklaModel.CommitChanges()
                success = 0

            End If

        End While

        Return success

    End Function


    ''' <summary>
    ''' Works like the previous function, except that each slab's attribute values come from book,
    ''' keyed by the slab's profile string. Different slab profiles can therefore get different
    ''' reinforcement settings. Objects that are not ContourPlate, or not of Type SLAB, produce a
    ''' message and the loop continues.
    ''' </summary>
    Public Shared Function TEKLA_REINFORCEMENT_n_SLAB2(ByVal myTeklaModel As Model, ByVal book As Dictionary(Of String, TEKLACOMPONENTS.STeklaComponent18)) As Integer

        Dim modeltypename As String = "Tekla.Structures.Model.ContourPlate"
        Dim slabtype As Tekla.Structures.Model.ContourPlate.ContourPlateTypeEnum = Tekla.Structures.Model.ContourPlate.ContourPlateTypeEnum.SLAB
        Dim success As Integer = -1

        Dim MyModelSelector As New Tekla.Structures.Model.UI.ModelObjectSelector
        Dim myEnumerator As ModelObjectEnumerator = MyModelSelector.GetSelectedObjects

        ' As in the previous function, one Component object is reused on every pass, with its
        ' number, attributes and input reset each time.
        Dim cmpRebar As New Tekla.Structures.Model.Component


        While myEnumerator.MoveNext

            ' The class and type checks are nested here rather than joined by AndAlso, so each
            ' failure can show its own message. The CType is still reached only for ContourPlate
            ' objects.
            If Equals(modeltypename, myEnumerator.Current.GetType().FullName) Then
                If Equals(slabtype, CType(myEnumerator.Current, ContourPlate).Type) Then

                    Dim aSlab As ContourPlate = myEnumerator.Current
                    ' The profile string is the dictionary key, and matching uses whatever
                    ' comparer book was created with.
                    Dim slabdesignation As String = aSlab.Profile.ProfileString

                    ' A slab whose profile string is not a key makes the indexer throw
                    ' KeyNotFoundException. That exception leaves the loop and the function, while
                    ' slabs processed earlier stay committed.
                    Dim MyComponent18 As TEKLACOMPONENTS.STeklaComponent18 = book(slabdesignation)

                    cmpRebar.Number = 30000018
                    cmpRebar.LoadAttributesFromFile("standard")
                    ' SETvALUES runs on the looked-up entry before Set_AttributeValues copies its
                    ' values onto cmpRebar. Both calls come after the standard file is loaded.
                    MyComponent18.SETvALUES()
                    MyComponent18.Set_AttributeValues(cmpRebar)

                    Dim Cmp1Input As New Tekla.Structures.Model.ComponentInput
                    Cmp1Input.AddInputObject(aSlab)
                    cmpRebar.SetComponentInput(Cmp1Input)
                    cmpRebar.Insert()

                    myTeklaModel.CommitChanges()
                    ' success becomes 0 after the first slab handled and stays 0 through later
                    ' messages.
                    success = 0

                Else
                    MessageBox.Show("lA LOSA TIENE QUE SER DE CONCRETO")
                End If
            Else
                MessageBox.Show("NO ES DE LA CLASE CONTOUR")
            End If

        End While

        ' Returns -1 when no selected object reached an insertion, including an empty selection.
        Return success

    End Function


End Class
End Namespace
