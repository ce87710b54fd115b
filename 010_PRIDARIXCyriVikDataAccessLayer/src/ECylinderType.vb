''' <summary>
''' Die möglichen Varianten für Anzahl Key- und Lock-Cylinder eines E-Schlüssels.
''' </summary>
''' <remarks>
''' Folgende Varianten sind prinzipiell möglich:
''' MM, ME (EM), EE, M und E.
''' </remarks>
Public Enum ECylinderType
    None
    MM
    ''' <summary>
    ''' Brackets are needed because Me is a Visual Basic keyword.
    ''' </summary>
    [ME]
    EM
    EE
    M
    E
    ' Half and double cylinder kinds that the function checks tell apart.
    I
    IE
    U
    D
    ' The pseudo closure that stands for a cylinder group.
    ZylinderGruppe
    ' Cylinder kinds the print code tells apart by name.
    SingleDouble
    Internal
    External
    DoubleDouble
    Other
    Fixed
    ' Names the order logic (004) uses.
    Undefined = None
    NonElectronic = M
    Electronic_E1
    Electronic_E2
    PlusCliq
    ' The mechanical types SetElektronicType (004) tells from the electronic ones: M and MM, as the
    ' positions give them. The members after them keep their values.
    AZ2 = M
    Einder = D
    HhsGKD
    ODZ = MM
    ProfilNrZHED = Internal
    SLKZylinder
    Sperrzylinder
    Stanzzylinder
End Enum
