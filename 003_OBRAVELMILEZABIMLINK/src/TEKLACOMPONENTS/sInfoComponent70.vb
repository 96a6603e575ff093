' Wraps a Tekla component; on construction it gives the component number 30000070 and the standard
' attributes, and later it pushes bar and cover settings onto it. Callers fill the public
' properties and then call SetAttributes, which builds three typed dictionaries and writes each
' entry under its key's name. The four getPoints functions are separate helpers that pick three
' corners of a solid's bounding box to describe one face plane. Because this is a structure,
' copies keep their own property values but share the one wrapped component.
Imports OBRAVEL.MILEZA.BIMLINK.TEKLACOMPONENTS

Namespace TEKLACOMPONENTS


    Public Structure sInfoComponent70

        ''' <summary>
        ''' This field stays Nothing if the structure is created without the parameterised
        ''' constructor, and then SetAttributes has no component to write to.
        ''' </summary>
        Private _mycomp As Tekla.Structures.Model.Component

        ''' <summary>
        ''' The number and the attribute load are applied directly to the caller's component object.
        ''' </summary>
        Public Sub New(component As Tekla.Structures.Model.Component)
            _mycomp = component
            MyComponent70.Number = 30000070
            MyComponent70.LoadAttributesFromFile("standard")
        End Sub

        Public ReadOnly Property MyComponent70 As Tekla.Structures.Model.Component
            Get
                Return _mycomp
            End Get
        End Property


        ''' <summary>
        ''' Uses the plane Y = minY of the bounding box: P1 is (minX, minY, maxZ), P2 moves along X
        ''' to maxX, and P3 drops to minZ. For min (0,0,0) and max (6000,300,500) this gives
        ''' (0,0,500), (6000,0,500) and (0,0,0). Any exception is swallowed, and the result is then
        ''' returned without these points assigned.
        ''' </summary>
        Public Function getPoints_Bottom(solidbeam As Tekla.Structures.Model.Solid) As sTeklaPoints
            Dim pointSCT As New sTeklaPoints
            Try
                Dim p1 As New Tekla.Structures.Geometry3d.Point(solidbeam.MinimumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MaximumPoint.Z)
                Dim p2 As New Tekla.Structures.Geometry3d.Point(solidbeam.MaximumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MaximumPoint.Z)
                Dim p3 As New Tekla.Structures.Geometry3d.Point(solidbeam.MinimumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MinimumPoint.Z)

                pointSCT.P1 = p1
                pointSCT.P2 = p2
                pointSCT.P3 = p3

            Catch ex As Exception

            End Try
            Return pointSCT
        End Function

        ''' <summary>
        ''' Same corner layout as getPoints_Bottom, but on the plane Y = maxY; P3 again drops to
        ''' minZ.
        ''' </summary>
        Public Function getPoints_Top(solidbeam As Tekla.Structures.Model.Solid) As sTeklaPoints
            Dim pointSCT As New sTeklaPoints
            Try
                Dim p1 As New Tekla.Structures.Geometry3d.Point(solidbeam.MinimumPoint.X, solidbeam.MaximumPoint.Y, solidbeam.MaximumPoint.Z)
                Dim p2 As New Tekla.Structures.Geometry3d.Point(solidbeam.MaximumPoint.X, solidbeam.MaximumPoint.Y, solidbeam.MaximumPoint.Z)
                Dim p3 As New Tekla.Structures.Geometry3d.Point(solidbeam.MinimumPoint.X, solidbeam.MaximumPoint.Y, solidbeam.MinimumPoint.Z)

                pointSCT.P1 = p1
                pointSCT.P2 = p2
                pointSCT.P3 = p3

            Catch ex As Exception

            End Try
            Return pointSCT
        End Function


        ''' <summary>
        ''' Uses the plane Z = maxZ: P1 is (minX, minY, maxZ), P2 moves along X, and P3 moves along
        ''' Y to maxY. With the example box above, P3 is (0,300,500).
        ''' </summary>
        Public Function getPoints_Right(solidbeam As Tekla.Structures.Model.Solid) As sTeklaPoints
            Dim pointSCT As New sTeklaPoints
            Try
                Dim p1 As New Tekla.Structures.Geometry3d.Point(solidbeam.MinimumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MaximumPoint.Z)
                Dim p2 As New Tekla.Structures.Geometry3d.Point(solidbeam.MaximumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MaximumPoint.Z)
                Dim p3 As New Tekla.Structures.Geometry3d.Point(solidbeam.MinimumPoint.X, solidbeam.MaximumPoint.Y, solidbeam.MaximumPoint.Z)

                pointSCT.P1 = p1
                pointSCT.P2 = p2
                pointSCT.P3 = p3

            Catch ex As Exception

            End Try
            Return pointSCT
        End Function

        ''' <summary>
        ''' Same corner layout as getPoints_Right, but on the plane Z = minZ; this function also
        ''' swallows exceptions.
        ''' </summary>
        Public Function getPoints_Left(solidbeam As Tekla.Structures.Model.Solid) As sTeklaPoints
            Dim pointSCT As New sTeklaPoints
            Try
                Dim p1 As New Tekla.Structures.Geometry3d.Point(solidbeam.MinimumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MinimumPoint.Z)
                Dim p2 As New Tekla.Structures.Geometry3d.Point(solidbeam.MaximumPoint.X, solidbeam.MinimumPoint.Y, solidbeam.MinimumPoint.Z)
                Dim p3 As New Tekla.Structures.Geometry3d.Point(solidbeam.MinimumPoint.X, solidbeam.MaximumPoint.Y, solidbeam.MinimumPoint.Z)

                pointSCT.P1 = p1
                pointSCT.P2 = p2
                pointSCT.P3 = p3

            Catch ex As Exception

            End Try
            Return pointSCT
        End Function




        ''' <summary>
        ''' Values are kept in separate dictionaries by type, so each SetAttribute call receives a
        ''' String, Integer or Double argument. Within each dictionary, keys are visited in sorted
        ''' order rather than insertion order, and each key's ToString supplies the attribute name.
        ''' </summary>
        Public Sub SetAttributes()

            Dim values As SortedDictionary(Of m30000070, String) = Get_Listof_Attributes_string()
            Dim valuesIntegers As SortedDictionary(Of m30000070, Integer) = Get_Listof_Attributes_integer()
            Dim valuesDouble As SortedDictionary(Of m30000070, Double) = Get_Listof_Attributes_double()

            For Each lines As m30000070 In values.Keys
                _mycomp.SetAttribute(lines.ToString(), values(lines))
            Next

            For Each lines As m30000070 In valuesIntegers.Keys
                _mycomp.SetAttribute(lines.ToString(), valuesIntegers(lines))
            Next

            For Each lines As m30000070 In valuesDouble.Keys
                _mycomp.SetAttribute(lines.ToString(), valuesDouble(lines))
            Next

        End Sub

        Public Function Get_Listof_Attributes_string() As SortedDictionary(Of m30000070, String)

            Dim _dictionary As New SortedDictionary(Of m30000070, String)

            ' Position, name and grade are fixed literals; only the size comes from bar1_size,
            ' which is Nothing unless set.
            _dictionary.Add(m30000070.bar1_pos, "TN")
            _dictionary.Add(m30000070.bar1_name, "RebLong_BEAMS")
            _dictionary.Add(m30000070.bar1_grade, "B500")
            _dictionary.Add(m30000070.bar1_size, bar1_size)


            Return _dictionary

        End Function
        Public Function Get_Listof_Attributes_integer() As SortedDictionary(Of m30000070, Integer)

            Dim _dictionary As New SortedDictionary(Of m30000070, Integer)
            ' The start number is always 1; class and count come from bar1_class and bar1_no,
            ' which default to 0.
            _dictionary.Add(m30000070.bar1_startno, 1)
            _dictionary.Add(m30000070.bar1_class, bar1_class)
            _dictionary.Add(m30000070.bar1_no, bar1_no)


            Return _dictionary

        End Function
        Public Function Get_Listof_Attributes_double() As SortedDictionary(Of m30000070, Double)

            Dim _dictionary As New SortedDictionary(Of m30000070, Double)

            ' The four covers come straight from the cc properties, which are 0 unless set.
            _dictionary.Add(m30000070.cc_end, cc_end)
            _dictionary.Add(m30000070.cc_start, cc_start)
            _dictionary.Add(m30000070.cc_side, cc_side)
            _dictionary.Add(m30000070.cc_bottom, cc_bottom)

            Return _dictionary

        End Function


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

        Public Property Number As Integer
        Public Property FileAtt As String

    End Structure
End Namespace
