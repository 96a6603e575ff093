' Writes attribute values onto a Tekla model component and derives reference points from a solid's
' bounding box. The abstract base holds the target component and three enum-keyed dictionaries,
' and SetAttributes writes each entry using the enum member's name as the attribute name. A
' derived class must assign _mycomp, and for the parameterless overload dic1 to dic3, before
' calling it, or the loops throw. The structure's functions read only a solid's MinimumPoint and
' MaximumPoint and return a fresh sTeklaPoints with chosen corners of that box filled in.
Imports System.Collections.Generic
Imports TS = Tekla.Structures
Imports TSM = Tekla.Structures.Model
Imports T3D = Tekla.Structures.Geometry3d

Namespace TEKLACOMPONENTS
    Public MustInherit Class MILEZA_TEMPLATE_COMPONENT

        Public Property Number As Integer
        Public Property FileName As String
        Protected _mycomp As TSM.Component
        ''' <summary>
        ''' dic2 and dic3 hold strings, so the parameterless overload sends every value through the
        ''' string SetAttribute overload, unlike the typed overload, which passes Integer and Double
        ''' values as numbers.
        ''' </summary>
        Protected dic1 As SortedDictionary(Of [Enum], String)
        Protected dic2 As SortedDictionary(Of [Enum], String)
        Protected dic3 As SortedDictionary(Of [Enum], String)

        ''' <summary>
        ''' SetAttribute is picked by value type, string, Integer or Double, and keys are written in
        ''' SortedDictionary order. An enum member such as X.cc_side would set the attribute named
        ''' "cc_side". Passing Nothing for any dictionary throws on .Keys.
        ''' </summary>
        Public Overloads Sub SetAttributes(diction1 As SortedDictionary(Of [Enum], String), diction2 As SortedDictionary(Of [Enum], Integer), diction3 As SortedDictionary(Of [Enum], Double))

            For Each k In diction1.Keys
                _mycomp.SetAttribute(k.ToString, diction1(k))
            Next
            For Each k In diction2.Keys
                _mycomp.SetAttribute(k.ToString, diction2(k))
            Next
            For Each k In diction3.Keys
                _mycomp.SetAttribute(k.ToString, diction3(k))
            Next

        End Sub
        ''' <summary>
        ''' Reads the protected fields rather than arguments, so derived classes fill dic1 to dic3
        ''' first.
        ''' </summary>
        Overloads Sub SetAttributes()

            For Each k In dic1.Keys
                _mycomp.SetAttribute(k.ToString, dic1(k))
            Next
            For Each k In dic2.Keys
                _mycomp.SetAttribute(k.ToString, dic2(k))
            Next
            For Each k In dic3.Keys
                _mycomp.SetAttribute(k.ToString, dic3(k))
            Next

        End Sub
        ''' <summary>
        ''' ByRef lets an override replace the caller's component reference, not only change its
        ''' attributes.
        ''' </summary>
        Public MustOverride Sub Set_AttributeValues(ByRef info As TSM.Component)
    End Class
    Public Class cTeklaComponent63
        Inherits MILEZA_TEMPLATE_COMPONENT


        Public Overrides Sub Set_AttributeValues(ByRef info As TSM.Component)

        End Sub
    End Class
    Public Class cTeklaComponent70
        Inherits MILEZA_TEMPLATE_COMPONENT

        Public Overrides Sub Set_AttributeValues(ByRef info As TSM.Component)

        End Sub
        ''' <summary>
        ''' SetAttributes does not read these properties; values reach the component only through
        ''' the dictionaries.
        ''' </summary>
        Public Property cc_end As Double

        Public Property cc_start As Double

        Public Property cc_side As Double

        Public Property cc_bottom As Double

        Public Property bar1_startno As Integer

        Public Property bar1_pos As String

        Public Property bar1_class As Integer

        Public Property bar1_name As String

        Public Property bar1_grade As String

        Public Property bar1_size As String

        Public Property bar1_no As Integer

        Public Property FileAtt As String


    End Class

    ''' <summary>
    ''' As a value type, each function builds and returns a new instance and leaves the one it is
    ''' called on unchanged.
    ''' </summary>
    Public Structure sTeklaPoints

        Public Property P1 As T3D.Point

        Public Property P2 As T3D.Point

        Public Property P3 As T3D.Point

        Public Property P4 As T3D.Point

        Public Property P5 As T3D.Point

        Public Property StartPoint As T3D.Point

        Public Property EndPoint As T3D.Point

        Public Property PoligonStirrupPoints As TSM.Polygon
        ''' <summary>
        ''' Example: min (0,-150,-300) and max (5000,150,300) give P1 (0,150,-300), P2 (0,150,300),
        ''' P3 (0,-150,300), P4 (0,-150,-300), P5 equal to P1, StartPoint (0,0,0) and EndPoint
        ''' (5000,0,0).
        ''' </summary>
        Public Function get_5_StartPoints_for_beam_stirrup(solidbeam As TSM.Solid) As sTeklaPoints

            Dim _startPoint As New sTeklaPoints

            ' Every point sits at the solid's minimum X, tracing the box's Y/Z outline at the
            ' start face. P5 returns to P1 and closes the outline.
            _startPoint.P1 = New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MaximumPoint.Y, solidbeam.MinimumPoint.Z)
            _startPoint.P2 = New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MaximumPoint.Y, solidbeam.MaximumPoint.Z)
            _startPoint.P3 = New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MaximumPoint.Z)
            _startPoint.P4 = New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MinimumPoint.Z)
            _startPoint.P5 = New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MaximumPoint.Y, solidbeam.MinimumPoint.Z)

            ' The polygon gets its own Point objects with the same coordinates as P1 to P5, so
            ' changing one set does not move the other.
            Dim _poligon As New TSM.Polygon
            _poligon.Points.Add(New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MaximumPoint.Y, solidbeam.MinimumPoint.Z))
            _poligon.Points.Add(New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MaximumPoint.Y, solidbeam.MaximumPoint.Z))
            _poligon.Points.Add(New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MaximumPoint.Z))
            _poligon.Points.Add(New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MinimumPoint.Z))
            _poligon.Points.Add(New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MaximumPoint.Y, solidbeam.MinimumPoint.Z))
            _startPoint.PoligonStirrupPoints = _poligon

            ' begin point and end point
            _startPoint.StartPoint = New T3D.Point(solidbeam.MinimumPoint.X, 0, 0)
            _startPoint.EndPoint = New T3D.Point(solidbeam.MaximumPoint.X, 0, 0)

            Return _startPoint

        End Function
        ''' <summary>
        ''' Uses the face at minimum Y. P1 to P2 runs the full X length at maximum Z, and P3 sits
        ''' below P1 at minimum Z. If an exception occurs, the partly filled structure is returned.
        ''' P4, P5, the start and end points and the polygon stay Nothing.
        ''' </summary>
        Public Function getPoints_Bottom(solidbeam As TSM.Solid) As sTeklaPoints

            Dim _startPoint As New sTeklaPoints

            Try
                _startPoint.P1 = New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MaximumPoint.Z)
                _startPoint.P2 = New T3D.Point(solidbeam.MaximumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MaximumPoint.Z)
                _startPoint.P3 = New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MinimumPoint.Z)


            Catch ex As Exception

            End Try

            Return _startPoint

        End Function

        ''' <summary>
        ''' Mirrors getPoints_Bottom on the face at maximum Y, with P3 again at minimum Z under P1.
        ''' </summary>
        Public Function getPoints_Top(solidbeam As TSM.Solid) As sTeklaPoints

            Dim _startPoint As New sTeklaPoints

            Try
                _startPoint.P1 = New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MaximumPoint.Y, solidbeam.MaximumPoint.Z)
                _startPoint.P2 = New T3D.Point(solidbeam.MaximumPoint.X, solidbeam.MaximumPoint.Y, solidbeam.MaximumPoint.Z)
                _startPoint.P3 = New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MaximumPoint.Y, solidbeam.MinimumPoint.Z)


            Catch ex As Exception

            End Try

            Return _startPoint

        End Function

        ''' <summary>
        ''' Uses the face at maximum Z. P1 and P2 match getPoints_Bottom, but P3 moves across to
        ''' maximum Y instead of down to minimum Z.
        ''' </summary>
        Public Function getPoints_Right(solidbeam As TSM.Solid) As sTeklaPoints

            Dim _startPoint As New sTeklaPoints

            Try
                _startPoint.P1 = New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MaximumPoint.Z)
                _startPoint.P2 = New T3D.Point(solidbeam.MaximumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MaximumPoint.Z)
                _startPoint.P3 = New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MaximumPoint.Y, solidbeam.MaximumPoint.Z)


            Catch ex As Exception

            End Try

            Return _startPoint

        End Function
        ''' <summary>
        ''' Mirrors getPoints_Right on the face at minimum Z. P1 to P2 runs along X, and P1 to P3
        ''' spans Y.
        ''' </summary>
        Public Function getPoints_Left(solidbeam As TSM.Solid) As sTeklaPoints

            Dim _startPoint As New sTeklaPoints

            Try
                _startPoint.P1 = New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MinimumPoint.Z)
                _startPoint.P2 = New T3D.Point(solidbeam.MaximumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MinimumPoint.Z)
                _startPoint.P3 = New T3D.Point(solidbeam.MinimumPoint.X, solidbeam.MaximumPoint.Y, solidbeam.MinimumPoint.Z)


            Catch ex As Exception

            End Try

            Return _startPoint

        End Function

    End Structure

End Namespace
