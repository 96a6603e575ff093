' An enum lists named settings, covering rebar splitting, hooks, cover values and bar1 properties.
Namespace TEKLACOMPONENTS

    ''' <summary>
    ''' Members have implicit values from zero, so reordering or inserting shifts every later value.
    ''' </summary>
    Public Enum m30000070
        SplitRebar
        EndDirection
        StartDirection
        EndHook
        StartHook
        EndLength
        EndRadius
        EndAngle
        StartLength
        StartRadius
        StartAngle
        cc_mid
        cc_end
        cc_start
        cc_side
        cc_bottom
        bar1_startno
        bar1_pos
        bar1_class
        bar1_name
        bar1_usage
        bar1_grade
        bar1_size
        group_type
        bar1_spacing
        bar1_no
    End Enum

End Namespace
