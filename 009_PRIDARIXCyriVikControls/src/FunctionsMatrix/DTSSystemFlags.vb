Namespace FunctionsMatrix
    ''' <summary>
    ''' The system-type bits the matrix tests on its installation type (AnlagenTyp): a system
    ''' with electronic closures edits the electronic functions in the matrix.
    ''' </summary>
    <Flags()>
    Friend Enum DTSSystemFlags
        CanEditMatrixElectronic = Global.PRIDARIX.CyriVik.Common.AnlagenTyp.ESchliessung
    End Enum
End Namespace
